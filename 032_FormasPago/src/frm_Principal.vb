''' <summary>
''' Maintains the payment methods stored in the Formas_Pago table through a form that shows one
''' record at a time, alongside a touch panel with one tile per row. A constructor either receives
''' an open OLE DB connection or asks for an .mdb file, then builds and translates the controls.
''' Load creates the database helper, and PantallaInicial reads the configuration and fills DataSet
''' table "np", which backs both record navigation (iRegistroActual) and the tiles. Edits go through
''' the modo string ("", "ADD", "MOD", "DEL"), which cmdNuevo, ModoCambios and cmdEliminar set and
''' cmdAceptar commits. The shared instancia field keeps a single open form through the Instance
''' property and is cleared whenever the form closes.
''' </summary>
Public Class frm_Principal

    ''' <summary>
    ''' Created in Load and used for the item-limit and licence checks, so it is Nothing until Load
    ''' has run.
    ''' </summary>
    Dim fm As Utilidades.Utilidades1

    'Variables que indican si hay acceso o no
    Dim AccesoLectura As Boolean = False
    Dim AccesoModificarZona As Boolean = False
    Dim AccesoPanelFormasPago As Boolean = False
    Dim ConTPV As Boolean
    Dim DescFormasPago As String
    ''' <summary>
    ''' Taken from PVConfiguracion.ComprobarMaxItems, or 1000 when that column is null.
    ''' </summary>
    Dim limiteItems As Integer = 0

    ''' <summary>
    ''' Every query runs through this helper, which is only created in Load, so no query method may
    ''' run before Load.
    ''' </summary>
    Dim bs As Utilidades.ConexionBD

    ''' <summary>
    ''' Holds table "np", which CargarItems refills after a full Reset; row indexes in it are what
    ''' iRegistroActual points at.
    ''' </summary>
    Dim DS As New DataSet
    ''' <summary>
    ''' Together with cadena_codigo, set by CargarDatosMigracion and passed unchanged to every
    ''' insert and update helper call.
    ''' </summary>
    Dim bControlAccesoFormulario As Boolean = False

    'Navegacion
    Dim cadena_codigo As String = ""
    ''' <summary>
    ''' Read from FLicencias.codFormaPago and passed to Update_BD_Local when a record is deleted.
    ''' </summary>
    Dim ultimacodigoFormaPago As Long = 0
    Dim nombreleer As String = ""
    Dim AccesoModificar As Boolean = False
    Dim AccesoAnadir As Boolean = False
    ''' <summary>
    ''' Code of the record MostrarFormaPago last showed, used as the key by guardar_datos and
    ''' Eliminar. CargarNuevoCodigo overwrites it with the first row's code plus one, and
    ''' GrabarCodigo filters idEmpresa by it.
    ''' </summary>
    Dim codigoleer As Long
    ''' <summary>
    ''' "" when nothing is pending, or "ADD", "MOD" or "DEL" while the accept/cancel frame is shown.
    ''' </summary>
    Dim modo As String
    Dim imagenLeer As String = ""
    Dim colorLeer As String = 0
    ''' <summary>
    ''' Zero-based index of the shown row in DS table "np"; it is -1 after clamping when the table
    ''' is empty.
    ''' </summary>
    Dim iRegistroActual As Long = 0

    ''' <summary>
    ''' Reassigned for every row in CargarItems, so it only ever refers to the most recently built
    ''' tile.
    ''' </summary>
    Friend WithEvents objpanel_FormaPago As PanelTactil.ObjetoPanel

    Dim bColorActivado As Boolean
    Dim color_boton As Color
    Dim bindingFormasPago As New System.Windows.Forms.BindingSource
    Dim conexion As System.Data.OleDb.OleDbConnection
    Dim conexionInformes As System.Data.OleDb.OleDbConnection
    Dim oRedimensionar As Utilidades.Redimensionar
    Dim colores As Utilidades.Colorear
    Dim variables As New Utilidades.VariablesIniciales
    Dim disco As String
    Dim proc As String
    Dim ancho As Double
    Dim alto As Double
    ''' <summary>
    ''' Last window state other than minimized, so frm_Principal_Resize can detect a restore from
    ''' maximized.
    ''' </summary>
    Dim estadoAnterior As FormWindowState = FormWindowState.Normal
    Dim DirIdiomas As String
    Dim aplicacion As String
    Dim fichero_entrada_BD As String
    Dim traductor As Utilidades.Idiomas
    ''' <summary>
    ''' The single open instance handed out by Instance; it is set back to Nothing on every close
    ''' path.
    ''' </summary>
    Private Shared instancia As frm_Principal

    ''' <summary>
    ''' Order matters here: conexion must be set before obtenerNombreBD reads it, and
    ''' TraducirFormulario needs the controls that lanzarPrincipal creates.
    ''' </summary>
    Public Sub New(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        Me.conexion = conexion
        Me.disco = disco
        Me.proc = proc
        oRedimensionar = tamaño
        DirIdiomas = idiomaTrad
        aplicacion = Me.disco & Me.proc
        AbroConexionInformes()
        fichero_entrada_BD = obtenerNombreBD()
        lanzarPrincipal()
        TraducirFormulario()
    End Sub

    ''' <summary>
    ''' Standalone start: disco and proc come from Utilidades.mdb, and the user picks the database.
    ''' oRedimensionar is built only once conexion exists, because lanzarPrincipal relies on it.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(disco, proc)
        aplicacion = disco & proc
        AbroConexionInformes()
        SeleccionarBaseDatos()
        fichero_entrada_BD = obtenerNombreBD()
        oRedimensionar = New Utilidades.Redimensionar(conexion, disco, proc)
        lanzarPrincipal()
        TraducirFormulario()
    End Sub

    ''' <summary>
    ''' Only the first row of Formas_Pago is inspected. When its Codigo is "Acceso a Ventas" or
    ''' "Acceso a Compras", access control is switched on and that row's Tipo is used. Any other
    ''' value, a null, or an empty table leaves both fields reset.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        Dim lector As DataTableReader

        ' Reset first, so a reload never keeps flags left over from an earlier call.
        cadena_codigo = ""
        bControlAccesoFormulario = False

        lector = bs.ConsultaBD_DataTableReader("Select *from Formas_Pago")
        If lector.Read Then
            If IsDBNull(lector("Codigo")) Then
                bControlAccesoFormulario = False
                cadena_codigo = ""
            Else
                If lector("Codigo") = "" Then
                    bControlAccesoFormulario = False
                    cadena_codigo = ""
                End If
                If lector("Codigo") = "Acceso a Ventas" Then
                    bControlAccesoFormulario = True
                    cadena_codigo = lector("Tipo")
                End If
                If lector("Codigo") = "Acceso a Compras" Then
                    bControlAccesoFormulario = True
                    cadena_codigo = lector("Tipo")
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Clearing instancia lets the next Instance call build a fresh form.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        instancia = Nothing
        Me.Close()

    End Sub

    ''' <summary>
    ''' bs and fm must exist before PantallaInicial, because everything it calls queries through
    ''' them.
    ''' </summary>
    Private Sub frm_Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bs = New Utilidades.ConexionBD(conexion)

        fm = New Utilidades.Utilidades1(bs, disco, proc, fichero_entrada_BD, Application.StartupPath)

        PantallaInicial()

    End Sub

    ''' <summary>
    ''' color_boton is read before CargarItems because the tiles use it. CargarItems must fill DS
    ''' before MostrarFormaPago reads row iRegistroActual, which starts at 0.
    ''' </summary>
    Public Sub PantallaInicial()
        color_boton = colores.ObtenerColor_MarcoBoton
        CargarDatosMigracion()
        CargarDatosIniciales()
        CargarItems()
        MostrarFormaPago()
        ' The migration frame is shown only when the database name contains MIGRACION.
        If fichero_entrada_BD.Contains("MIGRACION") Then
            Frame4.Visible = True
        End If
        Panel3.Location = New Point(0, 0)
        Panel1.Location = New Point(0, 0)
        ' Panel2 is moved outside the visible area, while Panel1 and Panel3 sit at the origin.
        Panel2.Location = New Point(-300, -600)

    End Sub

    ''' <summary>
    ''' Each of the three queries uses only its first row; when a table is empty, the matching
    ''' fields keep their current values.
    ''' </summary>
    Public Sub CargarDatosIniciales()
        Dim rs As DataTableReader
        rs = bs.ConsultaBD_DataTableReader("Select * from PVConfiguracion")
        If rs.Read Then
            'Acceso a Cuentas
            AccesoPanelFormasPago = IIf(rs("LeerPantallas") = 1, True, False)
            'acceso al resto de items
            AccesoModificarZona = IIf(rs("MantenimientoZonas") = 1, True, False)

            ' IIf evaluates both branches, but when the column is null it returns 1000.
            limiteItems = IIf(IsDBNull(rs("ComprobarMaxItems")), 1000, rs("ComprobarMaxItems"))

            bColorActivado = rs("ColorActivado")
            optColores.Checked = bColorActivado
            ' The two option buttons are set to opposite values of ColorActivado.
            optImagenes.Checked = bColorActivado = False

        End If

        rs = bs.ConsultaBD_DataTableReader("Select * from PVConfig")

        If rs.Read Then
            ConTPV = rs("ConTPV")
            DescFormasPago = IIf(IsDBNull(rs("NombreFormapago")), "Forma de Pago", rs("NombreFormapago"))
        End If

        ' The licence row is chosen by aplicacion, which is disco concatenated with proc.
        rs = bs.ConsultaBD_DataTableReader("Select * from FLicencias where aplicacion='" & aplicacion & "'")
        If rs.Read Then

            ultimacodigoFormaPago = rs("codFormaPago")
        End If

    End Sub

    Private Sub cmd_Ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim nombrehelp As String = ""

        If fichero_entrada_BD = "ZALLENIA" Then nombrehelp = "Puntos de Venta/Cuentas"

        ' The page name is the lower-cased title with "Forma de Pago" removed; if the title no
        ' longer contains that phrase, for example after translation, the whole lower-cased title
        ' is used.
        oRedimensionar.AbrirAyuda(nombrehelp, Application.StartupPath & "/FuncionesZallenia/Puntos_de_venta/Formas_pago/" & LCase(Replace(lblTitulo.Text, "Forma de Pago", "")) & ".htm")

    End Sub
    Private Sub Bandera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click
        ' Opens the regional settings form without blocking, reusing this form's connection,
        ' sizing object and language.
        Dim llamar As New ConfRegional.frm_Principal(conexion, disco, proc, oRedimensionar, DirIdiomas)
        llamar.Show()
    End Sub

#Region "Control Registros"

    Private Sub cmdSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click

        iRegistroActual = iRegistroActual + 1
        ' Clamps at the last row. With an empty table, Count - 1 is -1, and MostrarFormaPago then
        ' shows nothing.
        If iRegistroActual >= Me.DS.Tables("np").Rows.Count Then
            iRegistroActual = Me.DS.Tables("np").Rows.Count - 1
        End If

        MostrarFormaPago()

    End Sub

    Private Sub cmdUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUltimo.Click

        ' With an empty table this sets -1, which MostrarFormaPago's range check ignores.
        iRegistroActual = Me.DS.Tables("np").Rows.Count - 1
        MostrarFormaPago()


    End Sub


    Private Sub cmdAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnterior.Click

        iRegistroActual = iRegistroActual - 1

        ' Clamps at the first row, so pressing Anterior on row 0 stays on row 0.
        If iRegistroActual <= 0 Then
            iRegistroActual = 0
        End If

        MostrarFormaPago()

    End Sub

    Private Sub cmdPrimero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrimero.Click

        iRegistroActual = 0
        MostrarFormaPago()


    End Sub

#End Region

#Region "Funciones Botonera"

    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click

        ' ComprobarLimiteItems returning True means another row may be added; otherwise the limit
        ' notice is shown and nothing changes.
        If fm.ComprobarLimiteItems("Formas_Pago") = True Then

            lblMensajeEliminar.Visible = False
            '1: Preparo el formulario

            LimpiarCampos()
            CargarNuevoCodigo()

            txtnombre.Focus()

            modo = "ADD"

            txtnombre.ReadOnly = False
            txtcodigo.ReadOnly = False
            cmdColor.Enabled = True
            picImagen.Enabled = True
        Else
            Dim ofrmAvisoLimite As New Avisos.frmAvisoLimite(conexion, disco, proc, oRedimensionar, DirIdiomas, "Formas_Pago")
            ofrmAvisoLimite.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' The proposed code starts at the stored codFormaPago plus one, or "0" when that value is
    ''' missing or not numeric. It is then raised until GrabarCodigo finds no row with it. Example:
    ''' codFormaPago 4 proposes 5; if 5 and 6 exist, the loop settles on 7.
    ''' </summary>
    Private Sub CargarNuevoCodigo()
        'Calculo cual es el mayor numero de la tabla y le sumo 1

        Dim maximo As Long
        Dim lector As DataTableReader
        Dim consultacar_id As String = "Select * from Formas_Pago"

        lector = bs.ConsultaBD_DataTableReader(consultacar_id)
        If lector.Read Then
            ' codigoleer is overwritten here, and GrabarCodigo uses it as its idEmpresa filter in
            ' the loop below.
            codigoleer = Long.Parse(lector("Codigo")) + 1
        Else
            codigoleer = 1
        End If

        consultacar_id = "Select *from Codigo_idEmpresa_Idioma"

        ' Connections whose string mentions "empresas" read the counter from the zallenia schema
        ' table instead.
        If LCase(conexion.ConnectionString).Contains("empresas") Or LCase(conexion.ConnectionString).Contains("empresas") Then
            consultacar_id = "Select *from zallenia.codigo_idEmpresa_idIdioma"
        End If

        lector = bs.ConsultaBD_DataTableReader(consultacar_id)
        If lector.Read Then

            If IsNumeric(lector("codFormaPago")) = False Then
                txtcodigo.Text = "0"
            Else
                txtcodigo.Text = lector("codFormaPago") + 1
            End If

        Else
            txtcodigo.Text = "0"
        End If

        'Aumentamos 1 hasta que el valor no esté en el campo con lo cual da igual
        'que se hayan borrado registros
        maximo = GrabarCodigo(txtcodigo.Text)
        If maximo > 0 Then
            txtcodigo.Text = maximo
            If GrabarCodigo(txtcodigo.Text) > 0 Then
                Dim num1 As Long
                num1 = maximo + 1
                txtcodigo.Text = num1
                Do While GrabarCodigo(txtcodigo.Text) > 0
                    num1 = num1 + 1
                    txtcodigo.Text = CStr(num1)
                Loop
            End If
        End If

    End Sub

    'devuelve el codigo si ya existe en la tabla
    Private Function GrabarCodigo(ByVal codigo As String) As Long
        Dim lec2 As DataTableReader
        ' Single quotes in the code are doubled before it goes into the SQL. Rows described as
        ' 'Pago con Tarjeta' are never reported as existing.
        lec2 = bs.ConsultaBD_DataTableReader("Select * from Formas_Pago where Codigo='" & Replace(codigo, "'", "''") & "' and idEmpresa = '" & CStr(codigoleer) & "' and Descripcion <> 'Pago con Tarjeta'")

        ' 0 means no matching row, which callers read as "code is free".
        Dim resultado As Long = 0
        If lec2.Read Then
            resultado = CLng(lec2("Codigo"))
        End If
        Return resultado
    End Function
    ''' <summary>
    ''' The "Nuevo Codigo" placeholder is replaced by CargarNuevoCodigo. Emptying both Tags means
    ''' that saving without choosing an image or colour writes empty Imagen and Color values.
    ''' </summary>
    Private Sub LimpiarCampos()
        txtnombre.Text = ""
        txtcodigo.Text = "Nuevo Codigo"
        picImagen.BackColor = Color.Transparent
        picImagen.Tag = ""
        cmdColor.BackColor = Color.Transparent
        cmdColor.Tag = ""
    End Sub

    Private Sub txtcodigo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcodigo.GotFocus, txtnombre.GotFocus
        ' Shared by both text boxes; sender is late-bound, so any sender with BackColor works.
        sender.BackColor = colores.ObtenerColor_Foco

    End Sub

    Private Sub txtcodigo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcodigo.LostFocus, txtnombre.LostFocus
        sender.BackColor = colores.ObtenercolorTextBox
    End Sub

#End Region

    ''' <summary>
    ''' Edits count as changes only when the user may modify and AccesoAnadir is True, which it is
    ''' not while MostrarFormaPago is filling the fields.
    ''' </summary>
    Private Sub txtcodigo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcodigo.TextChanged, txtnombre.TextChanged
        If AccesoModificar Then
            If AccesoAnadir Then ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Shows the accept/cancel frame at a fixed spot, sized like fr_botones. modo becomes "MOD"
    ''' only when nothing is pending, so a pending "ADD" or "DEL" survives further edits.
    ''' </summary>
    Public Sub ModoCambios()

        fm_boton.Top = 300
        fm_boton.Left = 160

        fm_boton.Size = fr_botones.Size

        fm_boton.Visible = True

        lblMensajeEliminar.Visible = False

        If modo = "" Then
            modo = "MOD"
        End If

    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        cancelar_nuevo()
    End Sub

    ''' <summary>
    ''' Redisplaying the current row discards on-screen edits and resets modo to "".
    ''' </summary>
    Private Sub cancelar_nuevo()
        fm_boton.Visible = False
        MostrarFormaPago()

    End Sub

    ''' <summary>
    ''' Same gate as txtcodigo_TextChanged.
    ''' </summary>
    Private Sub txtNombre_KeyDown(ByVal sender As Object, ByVal e As System.EventArgs)
        If AccesoModificar Then
            If AccesoAnadir Then ModoCambios()
        End If
    End Sub

    Private Sub txtcodigo_KeyDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AccesoModificar Then
            If AccesoAnadir Then ModoCambios()
        End If
    End Sub

    Private Sub picImagen_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AccesoModificar Then
            If AccesoAnadir Then ModoCambios()
        End If
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' The code check runs before the mode is examined. For "ADD" and "MOD", a nonzero result
        ' means the code in the box is already taken under GrabarCodigo's filters.
        Dim codigo As Long = GrabarCodigo(txtcodigo.Text)

        Select Case modo
            Case "ADD"
                If codigo = 0 Then
                    If guardar_datos() Then cancelar_nuevo()
                Else
                    ' Str puts a leading space before positive numbers, e.g. Str(5) is " 5", which
                    ' the unquoted numeric comparison in obtenernomformapagoXCodigo accepts.
                    MsgBox("Ya existe una Forma de Pago con ese codigo: " & obtenernomformapagoXCodigo(Str(codigo)), MsgBoxStyle.Exclamation, "Aviso")
                End If
            Case "MOD"
                If codigo = 0 Then
                    If guardar_datos() Then cancelar_nuevo()
                Else
                    Dim respuesta As MsgBoxResult = MsgBox("Ya existe una Forma de Pago con ese codigo: " & obtenernomformapagoXCodigo(Str(codigo)), MsgBoxStyle.Exclamation, "Aviso")
                End If
            Case "DEL"
                ' Eliminar deletes codigoleer, the record shown before the delete was requested,
                ' and cancelar_nuevo then hides the frame.
                Eliminar()
                cancelar_nuevo()
        End Select
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        ' Licence type "300" gets the expired-module dialog instead of delete mode.
        Dim NivelUsuario As String = fm.ObtenerTipoLic()

        If NivelUsuario = "300" Then
            Dim frmModulos As New Avisos.frmModCaducado(conexion, disco, proc, oRedimensionar, DirIdiomas)
            Dim resultado As DialogResult = frmModulos.ShowDialog()
        Else
            ' ModoCambios may set "MOD" first; "DEL" is assigned after it so it wins. Nothing is
            ' deleted until cmdAceptar.
            ModoCambios()
            modo = "DEL"
            lblMensajeEliminar.Visible = True
        End If
    End Sub

#Region "Funciones Navegación"
    ''' <summary>
    ''' iRegistroActual is reset to 0 first, so an empty code or an empty table leaves the first row
    ''' selected. When the search runs, the result is always True.
    ''' </summary>
    Public Function BuscarEnTabla(ByVal codigo As String) As Boolean
        Dim bEncontrado As Boolean = True

        ' Buscamos el registro con el código:
        iRegistroActual = 0
        If codigo = String.Empty Then
            Return False
        ElseIf DS.Tables("np").Rows.Count = 0 Then
            Return False
        Else
            ' The code is placed unquoted into a DataTable filter, so it is compared as a number.
            iRegistroActual = DS.Tables("np").Rows.IndexOf(DS.Tables("np").Select("codigo = " & codigo)(0))
            Return bEncontrado
        End If

    End Function

    ''' <summary>
    ''' Shows the method at iRegistroActual and clears the pending mode. AccesoAnadir is cleared while
    ''' the fields are filled, so their TextChanged does not enter change mode.
    ''' </summary>
    Private Sub MostrarFormaPago()
        AccesoAnadir = False
        ' The range check turns an empty table (index -1) into a no-op apart from resetting the
        ' mode flags.
        If iRegistroActual >= 0 And iRegistroActual < DS.Tables("np").Rows.Count Then
            With DS.Tables("np").Rows(CInt(iRegistroActual))
                codigoleer = CLng(.Item("Codigo"))
                nombreleer = .Item("Descripcion").ToString
                imagenLeer = .Item("Imagen").ToString
                colorLeer = .Item("Color").ToString
            End With
            txtcodigo.Text = CStr(codigoleer)
            txtnombre.Text = nombreleer
            picImagen.Tag = imagenLeer
            picImagen.Image = Nothing
            ' Image names are relative to the start-up folder; when the file is missing, the
            ' picture stays empty but the Tag keeps the name.
            If imagenLeer.Length > 0 AndAlso System.IO.File.Exists(Application.StartupPath & "\" & imagenLeer) Then picImagen.Load(Application.StartupPath & "\" & imagenLeer)
            cmdColor.Tag = colorLeer
            ' Numeric colours are read as OLE colours, e.g. "255" gives red; anything else shows
            ' as transparent.
            cmdColor.BackColor = IIf(IsNumeric(colorLeer), ColorTranslator.FromOle(Val(colorLeer)), Color.Transparent)
        End If
        modo = ""
        AccesoAnadir = True
    End Sub

    ''' <summary>
    ''' Writes the method on screen: a new row for "ADD", the shown one (codigoleer) for "MOD". Then the
    ''' tiles are rebuilt. False when the name is too short.
    ''' </summary>
    Private Function guardar_datos() As Boolean
        If ComprobarCampos() = False Then Return False

        ' One SET-style field list serves both insert and update; text fields have their single
        ' quotes doubled.
        Dim sentencia As String = "Codigo = '" & Replace(txtcodigo.Text, "'", "''") & "', Descripcion = '" & Replace(txtnombre.Text, "'", "''") & "', Imagen = '" & Replace(picImagen.Tag, "'", "''") & "', Color = '" & cmdColor.Tag & "'"

        If modo = "ADD" Then
            bs.Insert_BD_Local("Formas_Pago", sentencia, cadena_codigo, bControlAccesoFormulario)
        Else
            ' The key is codigoleer, the code shown before editing, so changing the code in the
            ' box changes that row's Codigo.
            bs.Update_BD_Local("Formas_Pago", sentencia, cadena_codigo, bControlAccesoFormulario, "Codigo = '" & codigoleer & "'")
        End If
        ' Rebuilds DS and the tiles; iRegistroActual is left unchanged.
        CargarItems()
        Return True
    End Function

#End Region
    Private Sub picImagen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picImagen.Click
        SeleccionarImagen()
    End Sub

    Private Sub SeleccionarImagen()
        Dim ctrl As System.Windows.Forms.OpenFileDialog = New OpenFileDialog()

        ctrl.Title = "Seleccionar Imagen"

        ctrl.InitialDirectory = Application.StartupPath

        ctrl.Filter = "Archivos de imagen (*.jpg,*.gif,*.bmp,*.png,*.tif)|*.jpg;*.gif;*.bmp;*.png;*.tif"


        ctrl.FilterIndex = 1
        ctrl.RestoreDirectory = True

        If ctrl.ShowDialog() = DialogResult.OK Then

            'cargo el control imagen con el contenido del fich imagen selec
            Dim cadena As String
            cadena = ctrl.FileName
            If cadena.Length > 0 Then
                ' The Tag keeps the full path the dialog returned, and guardar_datos writes it to
                ' Imagen.
                picImagen.Tag = cadena
                picImagen.Load(cadena)
                ' Picking an image counts as an edit under the same gate as typing.
                If AccesoModificar Then
                    If AccesoAnadir Then ModoCambios()
                End If

            End If
        Else
        End If

    End Sub
    Private Sub Eliminar()
        ' The delete statement and a Tipo filter on the same code go to Update_BD_Local together
        ' with ultimacodigoFormaPago.
        Dim sentencia As String = "delete * from Formas_Pago where Codigo=" & CStr(codigoleer) & vbCrLf

        bs.Update_BD_Local("Formas_Pago", sentencia, cadena_codigo, bControlAccesoFormulario, "Tipo=" & CStr(codigoleer), False, CStr(0), "", "", ultimacodigoFormaPago)
        ' iRegistroActual is not changed, so the next row moves into the shown position. Example:
        ' with 3 rows, deleting index 2 leaves 2 rows, index 2 fails the range check, and the
        ' fields keep their old values.
        CargarItems()
        MostrarFormaPago()
    End Sub

    Private Sub cmdBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscar.Click

        Dim Resultado As String
        Dim FPago As Buscar.FormasPago = New Buscar.FormasPago

        Resultado = FPago.Buscar(conexion)

        ' "NINGUNO" (no choice) is the value for which nothing is done. Otherwise the result is
        ' "code_name" and the code is located.
        If Resultado <> "NINGUNO" Then


            ' Only the part before the first "_" is used as the code; for "7_Cash" that is "7".
            Dim a1 As String = Split(Resultado, "_")(0)
            Dim b1 As String = Split(Resultado, "_")(1)


            BuscarEnTabla(a1)

            MostrarFormaPago()

        End If

    End Sub

    ''' <summary>
    ''' Reloads every row ordered by codigo, then builds one tile per row in the same order, so tile
    ''' position and row index match.
    ''' </summary>
    Private Sub CargarItems()
        '   Carga la lista de formas de pago almacenadas en la tabla
        '   con el identificador del campo:

        Dim publicacion As Integer = 0
        Dim d_datafiles As New List(Of Object)
        Dim dr As DataRow
        Dim consultaTipos As String = "Select * from Formas_Pago order by codigo"
        Dim adaptador1 As OleDb.OleDbDataAdapter

        adaptador1 = New OleDb.OleDbDataAdapter(consultaTipos, conexion)
        ' Reset drops the old tables and their columns before Fill recreates "np".
        DS.Reset()
        adaptador1.Fill(DS, "np")

        ' Mostramos los datos
        For Each dr In DS.Tables("np").Rows

            ' Each column value is converted with ToString, so null columns arrive as empty
            ' strings.
            Dim objFormaPago As New FormaPago(dr("Codigo").ToString, dr("Cuenta").ToString, dr("Descripcion").ToString, dr("Imagen").ToString, dr("Color").ToString)


            objpanel_FormaPago = New PanelTactil.ObjetoPanel
            ' The ObjetoPanel created on the line above is replaced right away by the one
            ' CrearObjetoPanel returns.
            objpanel_FormaPago = CrearObjetoPanel(objFormaPago, publicacion, 14)
            objpanel_FormaPago.ColorMarcoBoton = color_boton

            ' Every tile gets its own handler, and all of them route to bt_ClickBoton.
            AddHandler objpanel_FormaPago.ClickBoton, AddressOf bt_ClickBoton

            d_datafiles.Add(objpanel_FormaPago)
            publicacion = publicacion + 1
        Next

        panelFormasPago.MostrarLista(d_datafiles)

    End Sub

    ''' <summary>
    ''' valor must be a FormaPago, or DirectCast throws; tamLetra is the Arial point size for the
    ''' button text.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal i As Integer, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim a As New PanelTactil.ObjetoPanel
        Dim fp As FormaPago = DirectCast(valor, FormaPago)

        a = New PanelTactil.ObjetoPanel

        a.VisibleLabel = True
        a.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        a.ColorLetraLabel = Me.lblTitulo.ForeColor
        a.ModoTamañoImagenPictureBox = PictureBoxSizeMode.AutoSize
        a.FuenteTextoBoton = New Font("Arial", tamLetra, FontStyle.Regular)

        '   Control de nulos
        If IsDBNull(fp.imagen) = False Then
            If fp.imagen.Length > 0 Then
                'construimos la ruta de la imagen
                If System.IO.File.Exists(Application.StartupPath & "\" & fp.imagen) Then
                    a.ImagenPictureBox = Bitmap.FromFile(Application.StartupPath & "\" & fp.imagen)
                End If
            End If
        End If

        '   Si no hay color, lo ponemos transparente
        If fp.color.Length > 0 Then
            ' Values starting with "System.Dra" go to FromArgb; any other non-empty value,
            ' including the ToArgb digits written by SeleccionarColor, goes through FromOle.
            If fp.color.StartsWith("System.Dra") Then
                'Estamos tratando con un color ARGB
                a.ColorBoton = Color.FromArgb(fp.color)
            Else
                a.ColorBoton = ColorTranslator.FromOle(fp.color)
            End If
        Else
            a.ColorBoton = Color.Transparent
        End If

        a.TextoLabel = fp.nombre
        a.TextoBoton = ""
        a.MostrarImagen = True
        a.Anchor = AnchorStyles.None
        ' Valor keeps the FormaPago so that a click can find its row again by code.
        a.Valor = fp

        Return a
    End Function
    Private Sub bt_ClickBoton(ByVal sender As Object, ByVal e As Object)
        '   Al pulsar sobre uno de los objetos del panel:
        Dim op As New PanelTactil.ObjetoPanel

        ' The event argument is the tile that was clicked.
        op = CType(e, PanelTactil.ObjetoPanel)

        If op.Valor Is Nothing Then
            'No hagas nada
        Else
            Dim cli As FormaPago = DirectCast(op.Valor, FormaPago)
            ' Finds the clicked row by code in DS, then shows it.
            Dim bEncontrado As Boolean = BuscarEnTabla(cli.codigo)

            MostrarFormaPago()
        End If


    End Sub
    Private Sub cmdRecuperar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecuperar.Click
        Dim NivelUsuario As String
        Dim frmModulos As Avisos.frmModCaducado

        NivelUsuario = fm.ObtenerTipoLic()

        '1: COMPROBRACION ATE
        If NivelUsuario = "300" Then

            frmModulos = New Avisos.frmModCaducado(conexion, disco, proc, oRedimensionar, DirIdiomas)
            Dim resultado As DialogResult = frmModulos.ShowDialog()

        Else
            Dim strFicherosBD As String
            Dim BaseDatos As New Recuperar.FormasPago

            ' "@@@" means nothing was recovered. Otherwise the first line of the result is the
            ' code to locate after reloading.
            strFicherosBD = BaseDatos.Recuperar(conexion)

            If strFicherosBD <> "@@@" Then
                ' The reload has to come before the search so the recovered row is already in DS.
                CargarItems()
                Dim a2 As String = Split(strFicherosBD, vbCrLf)(0)
                Dim b2 As String = Split(strFicherosBD, vbCrLf)(1)

                Dim bEncontrado As Boolean = BuscarEnTabla(a2)

                MostrarFormaPago()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the Cuenta column of the first row with that code, or "" when none exists. The code
    ''' is compared unquoted, as a number.
    ''' </summary>
    Public Function obtenernomformapagoXCodigo(ByVal codigo As String) As String
        Dim lector As DataTableReader
        Dim nombre As String = ""
        lector = bs.ConsultaBD_DataTableReader("Select *from Formas_Pago where Codigo=" & codigo)
        If lector.Read Then
            nombre = lector("Cuenta")
        End If
        Return nombre
    End Function
    Private Function ComprobarCampos() As Boolean

        'que el nombre tenga 4 caracteres como minimo
        If Trim(txtnombre.Text).Length > 3 Then
            Return True
        Else : MsgBox("El nombre de la Forma de Pago tiene que tener 4 caracteres como minimo", MsgBoxStyle.Critical, "Grabar")
            txtnombre.Focus()
            Return False
        End If

    End Function

    Private Sub optColores_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColores.CheckedChanged
        ' Switches the tile panel between colour and image display.
        If optColores.Checked Then
            panelFormasPago.ColorActivado = True
        Else
            panelFormasPago.ColorActivado = False
        End If
    End Sub

    Private Sub cmdColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdColor.Click
        SeleccionarColor()
    End Sub

    Private Sub SeleccionarColor()
        Dim ctrl As New System.Windows.Forms.ColorDialog

        If ctrl.ShowDialog() = DialogResult.OK Then
            ' Stores the colour's ToArgb value as decimal text, e.g. opaque red becomes "-65536",
            ' so the string is never empty.
            Dim cadena As String = CStr(ctrl.Color.ToArgb())
            If cadena.Length > 0 Then
                cmdColor.Tag = cadena
                cmdColor.BackColor = ctrl.Color
                If AccesoModificar Then
                    If AccesoAnadir Then ModoCambios()
                End If
            End If
        Else
        End If
    End Sub

    Private Sub frm_Principal_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The licence is checked only once the form is shown; when it fails, the notice is shown
        ' modally, then the form closes and instancia is cleared.
        If ComprobarLicencia() = False Then
            Dim frmModulos As New Avisos.frmModCaducado(conexion, disco, proc, oRedimensionar, DirIdiomas)
            frmModulos.ShowDialog()
            instancia = Nothing
            Me.Close()
        End If
    End Sub

    Private Function ComprobarLicencia() As Boolean
        Dim tipo As String = fm.ObtenerTipoLic()
        Dim valido As Boolean = True

        ' tipo is compared with 300 by implicit numeric conversion. Type 300 counts as valid
        ' without a date check, while any other type is checked by ComprobarFechas.
        If tipo <> 300 Then valido = fm.ComprobarFechas(CInt(tipo))
        Return valido
    End Function

    Private Sub frm_Principal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including the Salir button and a failed licence, so Instance never
        ' returns a disposed form.
        instancia = Nothing
    End Sub

    Private Sub ImagenTitulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' The first call builds the form from the arguments. Later calls ignore the arguments and only
    ''' activate the existing form; showing it is left to the caller.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_Principal
        Get
            If instancia Is Nothing Then
                instancia = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Public Sub AbroConexionInformes()
        Dim ficherobd As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/Utilidades.mdb"
        ' The connection is only created here, not opened.
        conexionInformes = New System.Data.OleDb.OleDbConnection(ficherobd)
    End Sub

    Private Sub SeleccionarBaseDatos()
        Dim ctrl As New System.Windows.Forms.OpenFileDialog

        ctrl.Title = "Seleccionar Base de Datos"
        ctrl.InitialDirectory = "C:\"
        ctrl.Filter = "Base de datos (*.mdb)|*.mdb"
        ctrl.FilterIndex = 1
        ctrl.RestoreDirectory = True

        ' Cancelling leaves conexion unchanged. An open failure is rethrown by the inner Try to
        ' the outer one, which reports it in a message box.
        If ctrl.ShowDialog() = DialogResult.OK Then
            Try
                Dim fichero As String = ctrl.FileName
                If fichero.Length > 0 Then
                    Dim cadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fichero
                    conexion = New System.Data.OleDb.OleDbConnection(cadenaConexion)
                    Try
                        conexion.Open()
                    Catch ex As Exception
                        Throw
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show("Error al abrir la base de datos: " & ex.Message)
            End Try
        Else
        End If
    End Sub

    Public Sub lanzarPrincipal()
        ' AccesoAnadir is False while the designer sets initial text, so TextChanged cannot enter
        ' change mode during initialisation.
        AccesoAnadir = False
        InitializeComponent()
        AccesoAnadir = True

        colores = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "System.Dra" & Me.GetType().ToString())
        colores.ColorearFormulario(Me)

        ' ObtenerDimensiones fills the target size, the form is scaled from its designer size to
        ' that size, and the result becomes the baseline for later resizes.
        oRedimensionar.ObtenerDimensiones(ancho, alto)
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, False)
        ancho = Me.Width
        alto = Me.Height

        ' Read last; until then AccesoModificar is False, which also blocks change mode.
        AccesoModificar = colores.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' The file name without its extension, upper-cased. For example, "C:\data\Zallenia.mdb"
        ' gives "ZALLENIA", and "a.b.mdb" gives "A". Connections mentioning "empresas" use the
        ' Database name instead.
        nombre = Split(System.IO.Path.GetFileName(conexion.DataSource), ".")(0)
        If LCase(conexion.ConnectionString).Contains("empresas") Or LCase(conexion.ConnectionString).Contains("empresas") Then
            nombre = conexion.Database
        End If
        Return UCase(nombre)
    End Function

    Private Sub frm_Principal_ResizeBegin(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ' Stores the size before dragging as the baseline for ResizeEnd.
        ancho = Me.Width
        alto = Me.Height
    End Sub

    Private Sub frm_Principal_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim anchoNuevo As Double = Me.Width
        Dim altoNuevo As Double = Me.Height
        ' The form is set back to its old size so CambiarTamaño scales from the baseline. Example:
        ' dragging 800x600 to 1000x750 snaps back to 800x600, then scales to 1000x750.
        Me.Width = CInt(ancho)
        Me.Height = CInt(alto)
        oRedimensionar.CambiarTamaño(Me, ancho, alto, anchoNuevo, altoNuevo, False)
        ancho = Me.Width
        alto = Me.Height
    End Sub

    Private Sub frm_Principal_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Maximizing, and restoring from maximized, raise no ResizeBegin or ResizeEnd, so this path
        ' repeats the ResizeEnd scaling only for those cases.
        Dim restaurada As Boolean = WindowState = FormWindowState.Normal AndAlso estadoAnterior = FormWindowState.Maximized
        ' Minimized is skipped so that a later restore compares against the state before
        ' minimizing.
        If WindowState <> FormWindowState.Minimized Then estadoAnterior = WindowState
        If WindowState = FormWindowState.Maximized OrElse restaurada Then
            Dim anchoNuevo As Double = Me.Width
            Dim altoNuevo As Double = Me.Height
            Me.Width = CInt(ancho)
            Me.Height = CInt(alto)
            oRedimensionar.CambiarTamaño(Me, ancho, alto, anchoNuevo, altoNuevo, False)
            ancho = Me.Width
            alto = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, frm_Principal_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal Else oRedimensionar.ReducirResolucion(Me)
    End Sub

    Private Sub fr_Zoom1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' Moves to the next colour scheme, then recolours every control.
        colores.AumentarIndicecol()
        colores.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub TraducirFormulario()
        ' Only languages other than "Español" are translated.
        If DirIdiomas <> "Español" Then
            traductor = New Utilidades.Idiomas
            traductor.TraducirFormulario(conexion, Me)
        End If
    End Sub

    Private Sub tmrIdiomas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        ' Fires once: Frame4 is cut to end 5 pixels above lbIdiomas.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 5
    End Sub

    ''' <summary>
    ''' Both outputs start empty and keep that value when Config has no rows. The Finally closes the
    ''' connection even when the query fails; an Open failure is raised before the Try.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim cnConex4 As System.Data.OleDb.OleDbConnection
        Dim bs4 As Utilidades.ConexionBD
        Dim lector4 As DataTableReader
        Dim ficherobd As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "/Utilidades.mdb"

        cnConex4 = New System.Data.OleDb.OleDbConnection(ficherobd)
        cnConex4.Open()
        Try

            bs4 = New Utilidades.ConexionBD(cnConex4)

            lector4 = bs4.ConsultaBD_DataTableReader("select * from Config")

            If lector4.Read Then
                disco = lector4("Disco")
                procesador = lector4("Procesador")
            End If

        Finally
            cnConex4.Close()
        End Try

    End Sub

End Class
