''' <summary>
''' Shows a touch-screen picker that lists active employees as buttons and returns the chosen one's
''' id. The constructor builds, colours, sizes, positions and, if needed, translates the form before
''' it is shown. The Load handler then opens a database helper on the passed connection, reads the
''' shared border-colour switch, and fills panelEmpleados from the Empleados table. Clicking a
''' button stores that employee's id in Valor and closes with OK, so the caller reads Valor after
''' ShowDialog. Toggling the panel's colour switch writes the new setting back to the database.
''' </summary>
Public Class frmEmpleados

    Dim _at, _ahora_ta As Double

    Dim _BlnCargado As Boolean
    Dim _BlnModoTactil As Boolean = True 'Determina si la aplicacion esta en Modo Tactil

    Private _Colorear As Utilidades.Colorear
    Private _Redimensionar As Utilidades.Redimensionar
    Private _IdiomaUtl As String
    Private _traducir As Utilidades.Idiomas
    Private _conn As OleDb.OleDbConnection

    Private _BD As Utilidades.ConexionBD
    ''' <summary>
    ''' Stays 0 unless a button is clicked, so a caller that gets a result other than OK should not
    ''' trust Valor.
    ''' </summary>
    Private _valor As Long = 0
    Dim _ColorMarcoBoton As Color
    ''' <summary>
    ''' False until Load reads the stored switch; a missing row leaves it False.
    ''' </summary>
    Dim _ActivadoColorMarcoBotón As Boolean = False

    ''' <summary>
    ''' The panel row count is set after lanzarPrincipal because panelEmpleados only exists once
    ''' InitializeComponent has run; reducido shrinks the inner panel to 4 rows.
    ''' </summary>
    Public Sub New(conexion As OleDb.OleDbConnection, posicion As Point, tamaño As Size, color As Utilidades.Colorear, redimensiona As Utilidades.Redimensionar, idiomaUtilizar As String, reducido As Boolean)
        _conn = conexion
        _Colorear = color
        _Redimensionar = redimensiona
        _IdiomaUtl = idiomaUtilizar
        lanzarPrincipal(tamaño, posicion)
        Me.Traducir()

        If reducido Then
            panelEmpleados.NumFilasPanelInterno = 4
        End If
    End Sub
    Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        ' InitializeComponent must come first: colouring, resizing and translation all walk the
        ' controls it creates.
        Me.InitializeComponent()
        _Colorear.ColorearFormulario(Me)
        ' Rescales from the designer size to the requested size before moving the form, so the
        ' position applies to the final size.
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)

        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
    Private Sub Traducir()
        ' Translation is skipped when the requested language equals the configured default,
        ' leaving the designer texts as they are.
        If _IdiomaUtl <> (My.MySettings.Default.cfgIdiomaDefecto) Then
            _traducir = New Utilidades.Idiomas
            _traducir.TraducirFormulario(_conn, Me)
        End If

    End Sub

    Public Property Valor() As Long
        Get
            Return _valor
        End Get
        Set(value As Long)
            _valor = value
        End Set
    End Property
    Private Sub linkEmpleado_Click(sender As Object, e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub frmEmpleados_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' _BD is created before ColorActivado is assigned below, so if that assignment fires
        ' ColorActivadoChanged, the handler already has a database helper to write through.
        _BD = New Utilidades.ConexionBD(_conn)

        _ColorMarcoBoton = _Colorear.ObtenerColor_MarcoBoton

        Dim _dtr As DataTableReader = _BD.ConsultaBD_DataTableReader("select activado_color_marco_boton from [Interfaz Texto e Imagen - Panel Tactil - Botones - Colores] where id_objeto = 0;")
        If _dtr.Read = True Then
            ' A NULL column counts as switched on, so a row with no value gives True, while a
            ' missing row leaves the False default.
            _ActivadoColorMarcoBotón = IIf(IsDBNull(_dtr.Item("activado_color_marco_boton")) = True, True, _dtr.Item("activado_color_marco_boton"))
        End If
        panelEmpleados.ColorActivado = _ActivadoColorMarcoBotón


        mostrarEmpleados()
    End Sub
    Private Sub mostrarEmpleados()

        Dim posicion As Integer = 0
        Dim l_listaEntrenadores As New List(Of Object)

        ' Only employees whose activo_ent is non-zero become buttons; the rows are shown in the
        ' order the query returns them.
        Dim _dtr_Empleados As DataTableReader = _BD.ConsultaBD_DataTableReader("select Id_empleado,nombre_completo,color_texto,color_fondo_texto,color_marco_fondo_texto,color_fondo_boton,color_marco_fondo_boton,color_marco_boton,imagen,extension_imagen from Empleados WHERE activo_ent<>0")

        _ColorMarcoBoton = _Colorear.ObtenerColor_MarcoBoton


        While _dtr_Empleados.Read()

            objPanel_Empleado = New PanelTactil.ObjetoPanel

            'Posicion Empleados.imagen
            If Not (IsDBNull(_dtr_Empleados.Item("imagen"))) Then
                If (_dtr_Empleados.Item("imagen").ToString.Length > 0) Then
                    ' Images are looked up by file name in the Entrenadores folder under the
                    ' startup path; a name with no matching file leaves the button without a
                    ' picture and is not an error.
                    If System.IO.File.Exists(Application.StartupPath & "\Entrenadores\" & _dtr_Empleados.Item("imagen")) Then
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\Entrenadores\" & _dtr_Empleados.Item("imagen"))
                    End If
                End If
            End If

            ' A NULL colour gives an empty string here, so those rows fall back to the parent
            ' colour.
            If _dtr_Empleados.Item("color_fondo_boton").ToString.Length > 0 Then
                ' The stored integer is read as an ARGB colour and its alpha is forced to 255,
                ' e.g. a stored 255 (alpha 0, blue 255) becomes opaque blue.
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(_dtr_Empleados.Item("color_fondo_boton")))
            Else
                Dim indiceColor As Integer = posicion Mod 8
                objPanel_Empleado.ColorBoton = _Colorear.ObtenerColorPadre
            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleLeft
            objPanel_Empleado.ColorLetraLabel = Me.Label10.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage

            'alterar el tamaño de fuente del boton
            objPanel_Empleado.FuenteTextoBoton = New Font("Microsoft Sans Serif", 7.0, FontStyle.Regular)
            objPanel_Empleado.TextoLabel = _dtr_Empleados.Item("nombre_completo").ToString
            objPanel_Empleado.Anchor = AnchorStyles.None

            ' The record travels with the button through Valor; the click handler reads back only
            ' its Id.
            Dim tmp As New EmployeeRecord(_dtr_Empleados.Item("Id_empleado").ToString, _dtr_Empleados.Item("nombre_completo").ToString, _
                                    _dtr_Empleados.Item("color_texto").ToString, _dtr_Empleados.Item("imagen").ToString, _
                                     _dtr_Empleados.Item("color_marco_fondo_texto").ToString, _dtr_Empleados.Item("color_fondo_boton").ToString, _
                                     _dtr_Empleados.Item("color_marco_fondo_texto").ToString)

            objPanel_Empleado.Valor = tmp

            objPanel_Empleado.ColorMarcoBoton = _ColorMarcoBoton

            ' Every button gets the same handler, which tells the employees apart through the
            ' ObjetoPanel it receives.
            AddHandler objPanel_Empleado.ClickBoton, AddressOf objPanelEmpleado_clickBoton

            l_listaEntrenadores.Add(objPanel_Empleado)

            posicion += 1

        End While


        Dim PictureEdit1 As New Windows.Forms.MonthCalendar

        ' The panel receives the whole list at once; with no active employees it gets an empty
        ' list.
        panelEmpleados.MostrarLista(l_listaEntrenadores)
    End Sub
    Private Function obtenerimagenScroll(ByVal posicion) As Drawing.Color
        ' Positions 0 to 3 map to the zoom colours in reverse order: 0 gives colour 4 and 3 gives
        ' colour 1.
        Select Case posicion
            Case 0
                Return _Colorear.ObtenercolorZoom4
            Case 1
                Return _Colorear.ObtenercolorZoom3
            Case 2
                Return _Colorear.ObtenercolorZoom2
            Case 3
                Return _Colorear.ObtenercolorZoom1
            Case Else

        End Select
    End Function
    Private Sub objPanelEmpleado_clickBoton(sender As Object, ob As PanelTactil.ObjetoPanel)
        Dim empleado As New PanelTactil.ObjetoPanel
        empleado = ob

        Dim tmp As EmployeeRecord = empleado.Valor

        ' Id is a string and is converted implicitly to Long, so a non-numeric Id would throw
        ' here.
        Valor = tmp.Id

        ' Setting DialogResult before Close is what makes ShowDialog return OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub


    Private Sub btnCancelar_Click(sender As Object, e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub panelEmpleados_ColorActivadoChanged(sender As Object, e As EventArgs) Handles panelEmpleados.ColorActivadoChanged
        ' The Boolean is concatenated as the text True or False into the SET expression, and _BD
        ' must already exist, which Load ensures.
        _BD.Update_BD_Local("Interfaz Texto e Imagen - Panel Tactil - Botones - Colores", "activado_color_marco_boton = " & panelEmpleados.ColorActivado & "", "", False, "", False, "", "", "", 0)

        ' Keeps the cached flag in step with what was just stored.
        _ActivadoColorMarcoBotón = panelEmpleados.ColorActivado

    End Sub

    ''' <summary>
    ''' Holds one employee row's values as strings; it is read-only once built.
    ''' </summary>
    Private Class EmployeeRecord
        Private _id As String
        Private _firstName As String
        Private _lastName As String
        Private _imagePath As String
        Private _colorText As String
        Private _code As String
        Private _category As String

        Public Sub New(ByVal newId As String, ByVal newFirstName As String, ByVal newLastName As String, ByVal newImagePath As String, _
                        ByVal newColorText As String, ByVal newCode As String, ByVal newCategory As String)

            _id = newId
            _firstName = newFirstName
            _lastName = newLastName
            _imagePath = newImagePath
            _colorText = newColorText
            _code = newCode
            _category = newCategory



        End Sub


        Public ReadOnly Property Id() As String
            Get
                Return _id
            End Get

        End Property
        Public ReadOnly Property FirstName() As String
            Get
                Return _firstName
            End Get

        End Property
        Public ReadOnly Property LastName() As String
            Get
                Return _lastName
            End Get
        End Property

        Public ReadOnly Property ImagePath() As String
            Get
                Return _imagePath
            End Get
        End Property

        Public ReadOnly Property ColorText() As String
            Get
                Return _colorText
            End Get
        End Property
        Public ReadOnly Property Code() As String
            Get
                Return _code
            End Get
        End Property
        Public ReadOnly Property Category() As String
            Get
                Return _category
            End Get
        End Property

    End Class

End Class
