' A launcher window that opens a database connection, then shows buttons that open the forms of
' other modules, each button shown only when the permission list allows it. The connection is
' either passed in by a host or chosen by the user in a file dialog. Both constructors set up the
' connection, colouring, sizing and language before calling lanzarPrincipal, which builds the
' controls, so field assignments must come first. A shared field keeps a single live instance that
' Instance reuses or rebuilds. The resize handlers keep anchura and altura as the last accepted
' size and rescale the whole form from that size to the new one.
Imports ResourceData
Imports Utilidades

Public Class frmComprobacionesCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query helper wrapped around miConexion; obtenerNombreBD reads its connection string, so it
    ''' must exist before that call.
    ''' </summary>
    Dim ConAux As ConexionBD
    Dim miConexion As OleDb.OleDbConnection
    Dim ConAuxInformes As OleDb.OleDbConnection
    Dim MiRedim As Redimensionar
    Dim MiColor As Colorear
    Dim MiVariablesIniciales As VariablesIniciales

    Dim Raiz As String
    Dim cCarpetaProc As String
    ''' <summary>
    ''' Form width and height of the last scaling step, used as the "old" size whenever the form is
    ''' rescaled.
    ''' </summary>
    Dim anchura As Double
    Dim altura As Double
    Dim idioma As String
    Dim cRutaCompleta As String
    Dim nombreBD As String
    Dim miIdioma As Idiomas
    Dim ColorLabel As Color
    Dim ColorFore As Color
    ''' <summary>
    ''' Permission keys checked by PantallaInicial. Only the host-facing constructor assigns it.
    ''' </summary>
    Dim ListaPermisos As List(Of String)
    ''' <summary>
    ''' The one live instance handed out by Instance; cleared by cmd_Salir_Click so the next request
    ''' builds a new form.
    ''' </summary>
    Private Shared cComprobacionesCaja As frmComprobacionesCaja

#Region "Constructor"

    ''' <summary>
    ''' Used when a host program already holds the connection, sizing helper, language and
    ''' permissions. obtenerNombreBD needs miConexion and ConAux already set, and lanzarPrincipal
    ''' needs MiColor, MiRedim and idioma, hence this order.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal lista As List(Of String))
        MiVariablesIniciales = New VariablesIniciales
        miConexion = conexion
        ConAux = New ConexionBD(miConexion)
        Raiz = disco

        cCarpetaProc = proc
        ' The colouring settings key joins the assembly name, a resource separator and the full
        ' type name.
        MiColor = New Colorear(miConexion, Raiz, cCarpetaProc, Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringResources.ReadString(1557) & Me.GetType.ToString)
        MiRedim = tamaño
        Me.idioma = idiomaTrad
        ' Root and folder are joined as they are, with no separator added between them.
        cRutaCompleta = Raiz & cCarpetaProc
        AbroConexionInformes()
        nombreBD = obtenerNombreBD()
        ListaPermisos = lista

        '//Llamamos a la procedimiento que presenta la pantalla principal
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Standalone start: it reads drive and folder from the reports database, asks the user for the
    ''' data file and reads the language from that file before building the screen.
    ''' </summary>
    Public Sub New()
        MiVariablesIniciales = New VariablesIniciales
        ObtenerDisco_Procesador(Raiz, cCarpetaProc)

        AbroConexion_conSeleccionRuta()
        ' The file-selection routine leaves miConexion as Nothing on cancel, on a too-short path
        ' or on an open failure, so construction stops here in all three cases.
        If miConexion Is Nothing Then Throw New InvalidOperationException("No database file was opened.")
        ConAux = New ConexionBD(miConexion)
        MiRedim = New Utilidades.Redimensionar(miConexion, Raiz, cCarpetaProc)
        MiColor = New Utilidades.Colorear(miConexion, Raiz, cCarpetaProc, Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringResources.ReadString(1557) & Me.GetType.ToString)
        cRutaCompleta = Raiz & cCarpetaProc
        AbroConexionInformes()
        nombreBD = obtenerNombreBD()
        ' This default stays in place if the query returns no row or the column is DBNull.
        idioma = StringResources.ReadString(345)
        Dim rs As DataTableReader
        rs = ConAux.ConsultaBD_DataTableReader(StringResources.ReadString(1560))
        If rs.Read Then
            idioma = CStr(IIf(IsDBNull(rs(StringResources.ReadString(1615))), StringResources.ReadString(345), rs(StringResources.ReadString(1615))))
        End If
        '//Llamamos al procedimiento que presenta la pantalla principal
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Returns the existing form after bringing it to the front, or builds a new one if none exists
    ''' or the last one was disposed. When an open form is reused, the arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal lista As List(Of String)) As frmComprobacionesCaja
        Get
            If cComprobacionesCaja Is Nothing OrElse cComprobacionesCaja.IsDisposed Then
                cComprobacionesCaja = New frmComprobacionesCaja(conexion, disco, proc, tamaño, idiomaTrad, lista)
            Else
                cComprobacionesCaja.Activate()
            End If
            Return cComprobacionesCaja
        End Get
    End Property

#End Region

    Private Sub cmd_Salir_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' Cleared before closing so that Instance builds a new form next time.
        cComprobacionesCaja = Nothing
        Me.Close()
    End Sub

#Region "Traducción de Idiomas"

    Private Sub ComprobacionesCaja_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Rebuilds the query helper over the same connection before the visibility setup runs.
        ConAux = New ConexionBD(miConexion)
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' For each permission key found in ListaPermisos, sets the matching label and button
    ''' visibility from stored flags. Controls whose key is absent keep their designer visibility.
    ''' </summary>
    Public Sub PantallaInicial()
        Dim alturaP As Integer = DataReader.ReadInt32(0)

        If ListaPermisos.Contains(StringResources.ReadString(160)) Then
            Me.lblEmpleado.Visible = DataReader.ReadInt32(4) <> 0
            Me.cmdEmpleado.Visible = DataReader.ReadInt32(8) <> 0
            alturaP = alturaP + DataReader.ReadInt32(12)
        End If
        If ListaPermisos.Contains(StringResources.ReadString(179)) Then
            Me.lblProveedor.Visible = DataReader.ReadInt32(16) <> 0
            Me.cmdProveedor.Visible = DataReader.ReadInt32(20) <> 0
        End If
        If ListaPermisos.Contains(StringResources.ReadString(202)) Then
            Me.lblSeccion.Visible = DataReader.ReadInt32(24) <> 0
            Me.cmdSeccion.Visible = DataReader.ReadInt32(28) <> 0
        End If
        If ListaPermisos.Contains(StringResources.ReadString(217)) Then
            Me.lblProducto.Visible = DataReader.ReadInt32(32) <> 0
            Me.cmdProducto.Visible = DataReader.ReadInt32(36) <> 0
        End If
        If ListaPermisos.Contains(StringResources.ReadString(236)) Then
            Me.lblServicio.Visible = DataReader.ReadInt32(40) <> 0
            Me.cmdServicio.Visible = DataReader.ReadInt32(44) <> 0
        End If

    End Sub

    ''' <summary>
    ''' Builds a file path from the startup folder, a resource prefix, the lower-cased title after a
    ''' Replace, and a resource suffix. If that file exists, it is handed to Process.Start.
    ''' </summary>
    Private Sub AbrirDocumentoTitulo(sender As System.Object, e As System.EventArgs)
        If System.IO.File.Exists(Application.StartupPath & StringResources.ReadString(255) & LCase(Replace(lblTitulo.Text, StringResources.ReadString(272), "14                   ", DataReader.ReadInt32(48), DataReader.ReadInt32(52), CType(DataReader.ReadInt32(56), CompareMethod))) & StringResources.ReadString(275)) Then

            Dim paintProcess As Process = Process.Start(Application.StartupPath & StringResources.ReadString(255) & LCase(Replace(lblTitulo.Text, StringResources.ReadString(272), "17                   ", DataReader.ReadInt32(60), DataReader.ReadInt32(64), CType(DataReader.ReadInt32(68), CompareMethod))) & StringResources.ReadString(275))

        End If
    End Sub
#End Region

#Region "Botones Empleados, Proveedores, Secciones, Productos ó servicios"

    ''' <summary>
    ''' Opens the regional settings form and, unlike the other buttons, leaves this screen open.
    ''' </summary>
    Private Sub Bandera_Click(sender As System.Object, e As System.EventArgs) Handles Bandera.Click
        Dim miForm As ConfRegional.frm_Principal
        miForm = ConfRegional.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
        miForm.Show()
    End Sub

    Private Sub cmdEmpleado_Click(sender As System.Object, e As System.EventArgs) Handles cmdEmpleado.Click
        Dim miForm As Empleados.frm_Principal
        miForm = Empleados.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
        miForm.Show()
        ' After the target form is shown, this screen closes through the exit handler, so the
        ' shared instance is cleared.
        cmd_Salir_Click(cmd_Salir, e)
    End Sub

    Private Sub cmdSeccion_Click(sender As System.Object, e As System.EventArgs) Handles cmdSeccion.Click
        Dim miForm As Secciones.frm_Principal
        miForm = Secciones.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
        miForm.Show()
        cmd_Salir_Click(cmd_Salir, e)
    End Sub

    Private Sub cmdProveedor_Click(sender As System.Object, e As System.EventArgs) Handles cmdProveedor.Click
        Dim miForm As Proveedores.frm_Principal
        miForm = Proveedores.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
        miForm.Show()
        cmd_Salir_Click(cmd_Salir, e)
    End Sub

    Private Sub cmdServicio_Click(sender As System.Object, e As System.EventArgs) Handles cmdServicio.Click
        Dim miForm As Servicios.frm_Principal
        miForm = Servicios.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
        miForm.Show()
        cmd_Salir_Click(cmd_Salir, e)
    End Sub

    Private Sub cmdProducto_Click(sender As System.Object, e As System.EventArgs) Handles cmdProducto.Click

        ' Chooses the product form variant by database name. Names containing resource 286 or
        ' equal to 307 get one form, names equal to 326 get another, and all others get the main
        ' form. nombreBD is upper-case, so these texts must match that case.
        If nombreBD.Contains(StringResources.ReadString(286)) Or nombreBD = StringResources.ReadString(307) Then
            Dim miFormMeson As Productos.frm_ProductoTexTallaColor
            miFormMeson = Productos.frm_ProductoTexTallaColor.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
            miFormMeson.Show()
        ElseIf nombreBD = StringResources.ReadString(326) Then
            Dim miFormMeson As Productos.frm_ProdElaborado
            miFormMeson = Productos.frm_ProdElaborado.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
            miFormMeson.Show()
        Else
            Dim miFormMeson As Productos.frm_Principal
            miFormMeson = Productos.frm_Principal.Instance(miConexion, Raiz, cCarpetaProc, MiRedim, idioma)
            miFormMeson.Show()
        End If
        cmd_Salir_Click(cmd_Salir, e)
    End Sub

#End Region

#Region "Métodos"


    ''' <summary>
    ''' InitializeComponent runs here instead of in a designer constructor, so the controls exist
    ''' only from this point. Colouring, resizing and translation all depend on them.
    ''' </summary>
    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
        MiColor.ColorearFormulario(Me)
        ' anchura and altura are handed to ObtenerDimensions and then used as the target size for
        ' the first scaling step.
        MiRedim.ObtenerDimensiones(anchura, altura)
        '//Colocamos el formulario en su tamaño y posición original
        MiRedim.CambiarTamaño(Me, Me.Width, Me.Height, anchura, altura, DataReader.ReadInt32(88) <> 0)
        ' The size after the first scaling becomes the baseline for the resize handlers.
        Me.anchura = Me.Width
        Me.altura = Me.Height

        TraducirFormulario()

        '//Ahora obtenemos los colores para guardarlos y utilizarlos en el formulario
        ColorFore = Me.MiColor.Obtenercolorletra
        ' Taken after ColorearFormulario, so it holds the border colour that colouring gave the
        ' exit button.
        ColorLabel = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub TraducirFormulario()
        ' Translation is skipped when the language equals the default resource value.
        If idioma <> StringResources.ReadString(345) Then

            miIdioma = New Idiomas
            miIdioma.TraducirFormulario(miConexion, Me)
        End If
    End Sub

    ''' <summary>
    ''' Only builds the reports connection object. Opening it is left to whoever uses it.
    ''' </summary>
    Public Sub AbroConexionInformes()

        Dim cConexionInformes As String

        cConexionInformes = StringResources.ReadString(366)
        ConAuxInformes = New OleDb.OleDbConnection(cConexionInformes)

    End Sub

    ''' <summary>
    ''' If the dialog is cancelled or the path is too short, miConexion stays unassigned. An error
    ''' while opening is shown to the user, and miConexion is left unassigned.
    ''' </summary>
    Private Sub AbroConexion_conSeleccionRuta()

        'Seleccionamos de donde se toma la BD y se conecta directamente
        Dim Fichero As OpenFileDialog = New OpenFileDialog

        Fichero.Title = StringResources.ReadString(574)
        Fichero.InitialDirectory = StringResources.ReadString(651)
        Fichero.Filter = StringResources.ReadString(736)
        Fichero.FilterIndex = DataReader.ReadInt32(100)
        Fichero.RestoreDirectory = DataReader.ReadInt32(104) <> 0

        ' The dialog result is compared with a stored number, not with a named DialogResult
        ' member.
        If Fichero.ShowDialog() = DataReader.ReadInt32(108) Then
            Try
                Dim Ruta As String
                Ruta = Fichero.FileName

                ' Paths no longer than the stored threshold are ignored without a message, leaving
                ' miConexion unassigned.
                If Ruta.Length > DataReader.ReadInt32(112) Then
                    Dim consulta As String

                    consulta = StringResources.ReadString(797) & Ruta

                    miConexion = New OleDb.OleDbConnection(consulta)
                    Try
                        miConexion.Open()
                    Catch ex As Exception
                        ' Reset before rethrowing, so the outer handler shows the error and the
                        ' caller sees no connection.
                        miConexion = Nothing
                        Throw
                    End Try

                End If

            Catch ex As Exception
                Dim miRes As DialogResult
                miRes = MessageBox.Show(StringResources.ReadString(890) & ex.Message)
            End Try
        Else

        End If

    End Sub

    ''' <summary>
    ''' Takes the file name of the data source, splits it on a resource separator and keeps one
    ''' element. If the connection string holds either marker text, it uses the connection's
    ''' Database name instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim cadena = ""

        cadena = Split(System.IO.Path.GetFileName(miConexion.DataSource), StringResources.ReadString(997), DataReader.ReadInt32(116), CType(DataReader.ReadInt32(120), CompareMethod))(DataReader.ReadInt32(124))
        If LCase(ConAux._conexion.ConnectionString).Contains(StringResources.ReadString(1000)) Or LCase(ConAux._conexion.ConnectionString).Contains(StringResources.ReadString(1009)) Then
            cadena = miConexion.Database
        End If
        Return UCase(cadena)
    End Function

    ''' <summary>
    ''' Opens a temporary reports connection and copies two columns of the first row into the ByRef
    ''' arguments. Both come back empty if there is no row. The Finally block closes the connection
    ''' even if the query throws. A failed Open propagates before Try is reached.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim conexAux As OleDb.OleDbConnection
        Dim ConAuxDisco As ConexionBD
        Dim cConexionInformes As String
        Dim rs As DataTableReader

        '//Abro la conexion
        cConexionInformes = StringResources.ReadString(366)
        conexAux = New OleDb.OleDbConnection(cConexionInformes)
        conexAux.Open()
        Try
            ConAuxDisco = New ConexionBD(conexAux)
            rs = ConAuxDisco.ConsultaBD_DataTableReader(StringResources.ReadString(1474))
            If rs.Read Then
                disco = CStr(rs(StringResources.ReadString(1535)))
                procesador = CStr(rs(StringResources.ReadString(1546)))
            End If
            '//Cierro la conexion
        Finally
            conexAux.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Records the size before the user starts dragging, as the "old" size for ResizeEnd.
    ''' </summary>
    Private Sub ComprobacionesCaja_ResizeBegin(sender As Object, e As System.EventArgs) Handles MyBase.ResizeBegin
        anchura = Me.Width
        altura = Me.Height
    End Sub

    ''' <summary>
    ''' Puts the form back at its old size, then lets CambiarTamaño scale it to the dragged size, so
    ''' the controls scale with it. For example, dragging 800x600 to 1000x750 resets the form to
    ''' 800x600, then scales it to 1000x750 and stores the result as the new baseline.
    ''' </summary>
    Private Sub ComprobacionesCaja_ResizeEnd(sender As Object, e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim NuevaAnchura As Double
        Dim NuevaAltura As Double

        NuevaAnchura = Me.Width
        NuevaAltura = Me.Height
        Me.Width = CInt(anchura)
        Me.Height = CInt(altura)

        MiRedim.CambiarTamaño(Me, anchura, altura, NuevaAnchura, NuevaAltura, DataReader.ReadInt32(280) <> 0)
        anchura = Me.Width
        altura = Me.Height
    End Sub

    Private Sub ComprobacionesCaja_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        ' Acts only for the window state matching the stored value, so that state change gets the
        ' same reset-and-scale step as a drag.
        If Me.WindowState = DataReader.ReadInt32(284) Then
            Dim NuevaAnchura As Double
            Dim NuevaAltura As Double

            NuevaAnchura = Me.Width
            NuevaAltura = Me.Height
            Me.Width = CInt(anchura)
            Me.Height = CInt(altura)

            MiRedim.CambiarTamaño(Me, anchura, altura, NuevaAnchura, NuevaAltura, DataReader.ReadInt32(288) <> 0)
            anchura = Me.Width
            altura = Me.Height
        End If
    End Sub

End Class
