' Applies a stored colour palette and per-user access restrictions to a Windows Forms form,
' reading everything through the OleDb connection given to the constructor. ColorearFormulario
' first loads from Accesos the names to disable for the form. It then resolves the palette index
' from ConteoColFormulario, fills the cad_ fields from the matching Paleta row and walks the
' control tree recursively. Each colour property parses its "R;G;B" field on every read and falls
' back to a fixed colour when parsing fails. Rows are keyed by DISCO_ACTUAL concatenated with proc
' as nombre_formulario, and by the part of llamador before any '#' as the user.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Public Class Colorear
    ''' <summary>
    ''' Palette entries held as "R;G;B" text, all filled together by definir_paleta and parsed by
    ''' the matching Obtener property. Until definir_paleta runs they stay Nothing, so each property
    ''' returns its fallback colour.
    ''' </summary>
    Private cad_paleta_padre As String
    Private cad_paleta_hijo As String
    Private cad_paleta_nieto As String
    Private cad_paleta_bis_nieto As String
    Private cad_paleta_textBox As String
    Private cad_paleta_fondo_boton As String
    Private cad_paleta_letra As String
    Private cad_paleta_zoom1 As String
    Private cad_paleta_zoom2 As String
    Private cad_paleta_zoom3 As String
    Private cad_paleta_zoom4 As String
    Private cad_paleta_barras As String
    Private cad_paleta_foco As String
    Private cad_paleta_resalto As String
    Private cad_paleta_marco_boton As String
    Private cad_paleta_letra_boton As String
    Private cad_paleta_fondo_grid As String
    Private cad_paleta_fondo_lista As String
    Private cad_paleta_cabecera_grid As String
    Private cad_paleta_color_letra_boton_panel As String
    Private cad_paleta_color_foco_grid As String

    ''' <summary>
    ''' Same "R;G;B" format as the palette fields, loaded from campo3_rgb and campo4_rgb.
    ''' </summary>
    Private cad_campo3 As String
    Private cad_campo4 As String


    ''' <summary>
    ''' Filled only by validar_ruta, with paths that hold more than one backslash.
    ''' </summary>
    Private vector_accesos_usuario As List(Of String) = New List(Of String)
    Dim CONEXION_ACTUAL As OleDbConnection
    Private DISCO_ACTUAL As String
    Private proc As String
    Dim llamador As String
    ''' <summary>
    ''' Set once in the constructor: True when llamador was already present in Rutas at construction
    ''' time.
    ''' </summary>
    Private formulario_padre_restricciones As Boolean = False

    Private indice_paleta As Long
    ''' <summary>
    ''' Control names that ColorearControles disables; replaced on every ColorearFormulario call.
    ''' </summary>
    Dim LS_restricciones As List(Of String)

    Public Sub New(ByVal Conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal llamador As String)
        ' The fields must be assigned before Obtener_ruta_restriccion runs, because it queries
        ' with llamador over CONEXION_ACTUAL. Creating an instance can therefore insert a row into
        ' Rutas.
        Me.llamador = llamador
        Me.CONEXION_ACTUAL = Conexion
        Me.DISCO_ACTUAL = disco
        Me.proc = proc
        Me.formulario_padre_restricciones = Obtener_ruta_restriccion()
    End Sub

    Public ReadOnly Property ObtenerColorPadre() As Color
        Get
            ' Takes the first three ';'-separated parts as red, green and blue, so "200;180;90"
            ' gives Color.FromArgb(200, 180, 90) and any further parts are ignored. Fewer than
            ' three parts, non-numeric text or a value outside 0–255 throws and lands on the
            ' fallback. A NULL column stored as "0" by definir_paleta has only one part, so it
            ' lands there too. The other colour properties follow this pattern with their own
            ' fallbacks.
            Try
                Dim split_datos As String() = Split(cad_paleta_padre, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColorPadre = c

            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorHijo() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_hijo, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorHijo = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorNieto() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_nieto, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorNieto = c

            Catch ex As Exception
                Return Color.DarkGray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorBisNieto() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_bis_nieto, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorBisNieto = c

            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorTextBox() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_textBox, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorTextBox = c

            Catch ex As Exception
                Return Color.White

            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorFondoBoton() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_fondo_boton, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorFondoBoton = c

            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property
    Public ReadOnly Property Obtenercolorletra() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_letra, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                Obtenercolorletra = c

            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorZoom1() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_zoom1, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorZoom1 = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorZoom2() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_zoom2, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorZoom2 = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorZoom3() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_zoom3, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorZoom3 = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenercolorZoom4() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_zoom4, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenercolorZoom4 = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Barras() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_barras, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Barras = c

            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Foco() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_foco, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Foco = c

            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Resalto() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_resalto, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Resalto = c

            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_MarcoBoton() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_marco_boton, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_MarcoBoton = c

            Catch ex As Exception
                Return Color.Silver
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Letra_Boton() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_letra_boton, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Letra_Boton = c

            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Cabecera_Grid() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_cabecera_grid, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Cabecera_Grid = c

            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Fondo_Grid() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_fondo_grid, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Fondo_Grid = c

            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Fondo_Lista() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_fondo_lista, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Fondo_Lista = c

            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Color_Letra_Boton_Panel() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_color_letra_boton_panel, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Color_Letra_Boton_Panel = c

            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Color_Foco_Grid() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_paleta_color_foco_grid, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ObtenerColor_Color_Foco_Grid = c

            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Campo3() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_campo3, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                ' Returns the colour directly instead of assigning the property name; the result
                ' is the same as in the other getters.
                Return c

            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property
    Public ReadOnly Property ObtenerColor_Campo4() As Color
        Get
            Try
                Dim split_datos As String() = Split(Me.cad_campo4, ";")
                Dim c As Color
                c = Color.FromArgb(CInt(split_datos(0)), CInt(split_datos(1)), CInt(split_datos(2)))
                Return c

            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property
    Public Function ObtenerIndicecol() As Integer
        Dim sql As String
        Dim dtr As DataTableReader = Nothing
        Dim valor As Integer
        valor = 0
        ' The DataSource text sets a starting value, and each listed substring that appears
        ' overwrites the previous match. The last match in this order therefore wins: a DataSource
        ' containing both "Paleta" and "form1" yields 10, and one containing none yields 0.
        ' Contains is case-sensitive, so "Familia" gives 6 and "familia" gives 9.
        If CONEXION_ACTUAL.DataSource.Contains("Preferencias") Then valor = 1
        If CONEXION_ACTUAL.DataSource.Contains("Accesos") Then valor = 2
        If CONEXION_ACTUAL.DataSource.Contains("ConteoCol") Then valor = 3
        If CONEXION_ACTUAL.DataSource.Contains("Zoom_Principal") Then valor = 4
        If CONEXION_ACTUAL.DataSource.Contains("Paleta") Then valor = 5
        If CONEXION_ACTUAL.DataSource.Contains("Familia") Then valor = 6
        If CONEXION_ACTUAL.DataSource.Contains("Contactos_Campos") Then valor = 7
        If CONEXION_ACTUAL.DataSource.Contains("zoom_menu") Then valor = 8
        If CONEXION_ACTUAL.DataSource.Contains("familia") Then valor = 9
        If CONEXION_ACTUAL.DataSource.Contains("form1") Then valor = 10
        If CONEXION_ACTUAL.DataSource.Contains("restricciones") Then valor = 11
        If CONEXION_ACTUAL.DataSource.Contains("campos_accesos") Then valor = 12
        ' A ConteoColFormulario row for DISCO_ACTUAL + proc replaces that starting value with its
        ' stored ConteoCol. A missing row, or any failure in the query, keeps the value derived
        ' from DataSource.
        Try
            sql = "SELECT ConteoCol FROM ConteoColFormulario WHERE nombre_formulario='" + Escapar(DISCO_ACTUAL + proc) + "'"
            Dim adaptador As OleDbDataAdapter = New OleDbDataAdapter(sql, CONEXION_ACTUAL)
            Dim tabla As DataTable = New DataTable()
            Dim filas As Integer = adaptador.Fill(tabla)
            dtr = tabla.CreateDataReader()

            If dtr.Read() Then

                valor = CInt(dtr.GetValue(0))


            End If

        Catch ex As Exception

        End Try
        ' The reader is closed outside the Try because the Catch swallows every error.
        If dtr IsNot Nothing Then
            dtr.Close()
        End If
        Return valor
    End Function
    Private Sub definir_paleta(ByVal indice As Integer)
        Dim sql As String
        Dim comando As OleDbCommand = New OleDbCommand()
        Dim dtr As DataTableReader = Nothing
        Try
            ' The index is used directly as Paleta.Id. When no row matches, every cad_ field keeps
            ' its earlier content, so the last palette loaded, or the fallbacks, stay in effect.
            sql = "SELECT * FROM Paleta WHERE Id=" + CStr(indice)
            Dim adaptador As OleDbDataAdapter = New OleDbDataAdapter(sql, CONEXION_ACTUAL)
            Dim tabla As DataTable = New DataTable()
            Dim filas As Integer = adaptador.Fill(tabla)
            dtr = tabla.CreateDataReader()
            If dtr.Read() Then
                ' Select Case True with Case True always enters the block, so it adds no
                ' condition.
                Select Case True
                    Case True
                        ' IIf evaluates both arguments, and a NULL column yields the number 0,
                        ' which the String field stores as "0". A missing column name throws, the
                        ' Catch swallows it, and the fields assigned after it keep their old
                        ' values.
                        Me.cad_paleta_padre = IIf(IsDBNull(dtr.Item("padre_rgb")), 0, dtr.Item("padre_rgb"))
                        Me.cad_paleta_hijo = IIf(IsDBNull(dtr.Item("Hijo_RGB")), 0, dtr.Item("Hijo_RGB"))
                        Me.cad_paleta_nieto = IIf(IsDBNull(dtr.Item("Nieto_RGB")), 0, dtr.Item("Nieto_RGB"))
                        Me.cad_paleta_bis_nieto = IIf(IsDBNull(dtr.Item("bisnieto_RGB")), 0, dtr.Item("bisnieto_RGB"))
                        Me.cad_paleta_textBox = IIf(IsDBNull(dtr.Item("Textbox_rgb")), 0, dtr.Item("Textbox_rgb"))
                        Me.cad_paleta_letra = IIf(IsDBNull(dtr.Item("font_rgb")), 0, dtr.Item("font_rgb"))
                        Me.cad_paleta_fondo_boton = IIf(IsDBNull(dtr.Item("fm_rgb")), 0, dtr.Item("fm_rgb"))
                        Me.cad_paleta_zoom1 = IIf(IsDBNull(dtr.Item("zoom1_rgb")), 0, dtr.Item("zoom1_rgb"))
                        Me.cad_paleta_zoom2 = IIf(IsDBNull(dtr.Item("zoom2_rgb")), 0, dtr.Item("zoom2_rgb"))
                        Me.cad_paleta_zoom3 = IIf(IsDBNull(dtr.Item("zoom3_rgb")), 0, dtr.Item("zoom3_rgb"))
                        Me.cad_paleta_zoom4 = IIf(IsDBNull(dtr.Item("zoom4_rgb")), 0, dtr.Item("zoom4_rgb"))
                        Me.cad_paleta_barras = IIf(IsDBNull(dtr.Item("col_barras_rgb")), 0, dtr.Item("col_barras_rgb"))
                        Me.cad_paleta_foco = IIf(IsDBNull(dtr.Item("foco_rgb")), 0, dtr.Item("foco_rgb"))
                        Me.cad_paleta_resalto = IIf(IsDBNull(dtr.Item("resalto_rgb")), 0, dtr.Item("resalto_rgb"))
                        Me.cad_paleta_marco_boton = IIf(IsDBNull(dtr.Item("marco_boton_rgb")), 0, dtr.Item("marco_boton_rgb"))
                        Me.cad_paleta_letra_boton = IIf(IsDBNull(dtr.Item("letra_boton_rgb")), 0, dtr.Item("letra_boton_rgb"))

                        Me.cad_paleta_fondo_grid = IIf(IsDBNull(dtr.Item("fondo_grid_rgb")), 0, dtr.Item("fondo_grid_rgb"))
                        Me.cad_paleta_cabecera_grid = IIf(IsDBNull(dtr.Item("cabecera_grid_rgb")), 0, dtr.Item("cabecera_grid_rgb"))
                        Me.cad_paleta_color_letra_boton_panel = IIf(IsDBNull(dtr.Item("color_letra_boton_panel_rgb")), 0, dtr.Item("color_letra_boton_panel_rgb"))

                        Me.cad_paleta_color_foco_grid = IIf(IsDBNull(dtr.Item("color_foco_grid_rgb")), 0, dtr.Item("color_foco_grid_rgb"))


                        Me.cad_campo3 = IIf(IsDBNull(dtr.Item("campo3_rgb")), 0, dtr.Item("campo3_rgb"))
                        Me.cad_campo4 = IIf(IsDBNull(dtr.Item("campo4_rgb")), 0, dtr.Item("campo4_rgb"))

                End Select
            End If
            dtr.Close()

        Catch ex As Exception

        End Try
        ' Cleanup runs whether or not the query failed, since the Catch discards errors.
        If comando IsNot Nothing Then comando.Dispose()
        If dtr IsNot Nothing Then dtr.Close()
    End Sub
    Public Function ObtenerRestriccionModificar(ByVal formulario As String) As Boolean

        Dim dtr As DataTableReader = Nothing
        Dim val_control As Boolean
        val_control = False

        ' The user key is the part of llamador before the first '#', or the whole string when
        ' there is none: "user1#panel" becomes "user1".
        Dim cadena As String = llamador

        ' Any llamador containing "formulario", in any letter case, overrides the argument, so the
        ' lookup then uses "formulario_recore" whatever was passed.
        If (LCase(llamador).Contains(LCase("formulario"))) Then

            formulario = "formulario_recore"
        End If

        If llamador.Contains("#") Then

            Dim split() As String = llamador.Split("#"c)
            cadena = split(0)

        End If


        ' The result is True when at least one active row with identificador 'M' matches user,
        ' form and the DISCO_ACTUAL + proc name. Values go through Escapar so embedded quotes stay
        ' inside the literals.
        Dim cadenaSQLModificar As String = "SELECT * FROM Restricciones WHERE identificador='M' AND usuario='" + Escapar(cadena) + "' AND formulario='" + Escapar(formulario) +
        "' AND activo='SI' AND (nombre_formulario='" + Escapar(DISCO_ACTUAL + proc) + "')"

        Dim conect As ConexionBD = New ConexionBD(CONEXION_ACTUAL)

        dtr = conect.ConsultaBD_DataTableReader(cadenaSQLModificar)
        If (dtr.Read) Then

            val_control = True
        End If
        dtr.Close()

        Return val_control


    End Function
    'funcion que devuelve el vector de accesos
    'y solo hay que mirar en el tamaño del vector
    Private Function obtener_vector_accesos(ByVal permiso As String) As List(Of String)
        ' Collects the campos value of every active Accesos row for this user, the given form name
        ' and the DISCO_ACTUAL + proc name. Duplicates are kept, and with no rows the list is
        ' empty, so ColorearControles disables nothing.
        Dim lista_accesos As List(Of String) = New List(Of String)
        Dim sql As String
        Dim dtr As DataTableReader = Nothing

        ' Same user key as in ObtenerRestriccionModificar, but without the "formulario" override.
        Dim formulario_recore As String = llamador

        If (llamador.Contains("#")) Then

            Dim split() As String = llamador.Split("#"c)
            formulario_recore = split(0)

        End If

        sql = "SELECT campos FROM Accesos WHERE usuario='" + Escapar(formulario_recore) + "' AND formulario='" + Escapar(permiso) +
            "' AND activo='SI' AND (nombre_formulario='" + Escapar(DISCO_ACTUAL + proc) + "')"

        Dim conect As ConexionBD = New ConexionBD(CONEXION_ACTUAL)
        dtr = conect.ConsultaBD_DataTableReader(sql)
        While (dtr.Read)

            lista_accesos.Add(CStr(dtr.Item("campos")))

        End While
        dtr.Close()

        Return lista_accesos

    End Function
    Public Sub AumentarIndicecol()
        Dim sql As String
        Dim comando As OleDbCommand = New OleDbCommand()
        Dim dtr As DataTableReader = Nothing
        Dim maximo As Integer = 0
        ' The index is read before counting, so the wrap check compares the index currently in
        ' effect.
        Dim indice As Integer = ObtenerIndicecol()
        Try
            sql = "SELECT COUNT(*) FROM Paleta"
            Dim adaptador As OleDbDataAdapter = New OleDbDataAdapter(sql, CONEXION_ACTUAL)
            Dim tabla As DataTable = New DataTable()
            Dim filas As Integer = adaptador.Fill(tabla)
            dtr = tabla.CreateDataReader()
            If dtr.Read() Then
                maximo = CInt(dtr.GetValue(0))
            End If
            ' The stored value cycles from 1 to the Paleta row count. With 5 rows, index 3 stores
            ' 4, index 5 wraps to 0 and stores 1, and an empty table also stores 1.
            If indice >= maximo Then indice = 0
            ' Only an existing ConteoColFormulario row is updated; without one the UPDATE affects
            ' no rows and ObtenerIndicecol keeps its DataSource-based value.
            sql = "UPDATE ConteoColFormulario SET ConteoCol=" + CStr(indice + 1) + " WHERE nombre_formulario='" + Escapar(DISCO_ACTUAL + proc) + "'"
            comando = New OleDbCommand(sql, CONEXION_ACTUAL)
            comando.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        If comando IsNot Nothing Then comando.Dispose()
        If dtr IsNot Nothing Then dtr.Close()
    End Sub
    'me comprueba que sea unico
    Private Sub validar_ruta(ByVal ruta_probar As String)

        ' Strings of one character are ignored. Otherwise the path is added when it holds at least
        ' two backslashes: "C:\datos\x" is added, "C:\x" is not. No check for an earlier entry is
        ' made, so repeated calls add the same path again.
        If (ruta_probar.Length > 1) Then
            ' The pattern "\\" is the regex escape for one literal backslash, and LCase doesn't
            ' change the count.
            Dim reg As New System.Text.RegularExpressions.Regex("\\")
            Dim coincidencias As System.Text.RegularExpressions.MatchCollection
            coincidencias = reg.Matches(LCase(ruta_probar))

            If coincidencias.Count > 1 Then
                vector_accesos_usuario.Add(ruta_probar)
            End If
        End If
    End Sub
    'Obtener las rutas
    Private Function Obtener_ruta_restriccion() As Boolean
        Dim val_control As Boolean
        val_control = False

        Dim conectConsul As ConexionBD = New ConexionBD(CONEXION_ACTUAL)
        ' Looks up the full llamador, including any '#' suffix, unlike the user key used by the
        ' other queries.
        Dim dtr As DataTableReader = conectConsul.ConsultaBD_DataTableReader("SELECT ruta FROM Rutas WHERE ruta='" + Escapar(llamador) + "'")

        ' An existing row returns True. Otherwise llamador is inserted and False is returned, so a
        ' later instance with the same llamador finds the row and gets True.
        If (dtr.Read) Then
            val_control = True  'existe la ruta
        Else
            'no existe grabo
            conectConsul.GrabacionBD("INSERT INTO Rutas (ruta) VALUES ('" + Escapar(llamador) + "')")
        End If
        dtr.Close()

        Return val_control

    End Function
    Private Function Escapar(ByVal valor As String) As String
        ' Doubles each single quote so the value stays a single SQL string literal: d'Or becomes
        ' d''Or.
        Return Replace(valor, "'", "''")
    End Function
    ''' <summary>
    ''' Colorea el formulario con la paleta guardada (Paleta, índice de ConteoColFormulario) y deshabilita
    ''' los botones y selectores de fecha que Accesos lista para el usuario en este formulario. Los
    ''' contenedores toman el color de su nivel (padre, hijo, nieto, bisnieto); un control cuyo Tag
    ''' contiene "SinColo" se queda como está.
    ''' </summary>
    Public Sub ColorearFormulario(ByRef form As Form)
        ' The restriction list must be loaded before ColorearControles reads it, and the palette
        ' before any colour getter is used. The form itself isn't coloured, only its controls,
        ' starting at level 1.
        LS_restricciones = obtener_vector_accesos(form.Name)
        definir_paleta(ObtenerIndicecol())
        ColorearControles(form, 1)
    End Sub

    Private Sub ColorearControles(ByVal contenedor As Control, ByVal nivel As Integer)
        ' Como en las otras copias de Colorear: un color que un control no admite se salta.
        On Error Resume Next
        Dim colorNivel As Color
        ' The level colour goes to Panels and GroupBoxes directly inside contenedor. Those placed
        ' on the form get padre, those one container deeper get hijo, then nieto, and every deeper
        ' level gets bisnieto.
        Select Case nivel
            Case 1 : colorNivel = ObtenerColorPadre
            Case 2 : colorNivel = ObtenercolorHijo
            Case 3 : colorNivel = ObtenercolorNieto
            Case Else : colorNivel = ObtenercolorBisNieto
        End Select
        For Each ctrl As Control In contenedor.Controls
            ' Children are handled before the control itself and before the SinColo check, so a
            ' tagged container still has its contents coloured. The three named strips are not
            ' descended into.
            If ctrl.HasChildren AndAlso ctrl.Name <> "MenuStrip1" AndAlso ctrl.Name <> "StatusStripStd" AndAlso ctrl.Name <> "ToolStripEstandar" Then
                ColorearControles(ctrl, nivel + 1)
            End If
            If ctrl.Tag IsNot Nothing AndAlso ctrl.Tag.ToString.Contains("SinColo") Then Continue For

            ' Buttons are re-enabled on every pass and then disabled if listed, so a name removed
            ' from Accesos frees the button on the next call. A DateTimePicker is only ever
            ' disabled here, never re-enabled.
            If TypeOf ctrl Is Button OrElse TypeOf ctrl Is DateTimePicker Then
                ' La lista de Accesos decide por sí sola qué botones quedan deshabilitados.
                If TypeOf ctrl Is Button Then ctrl.Enabled = True
                If LS_restricciones.Contains(ctrl.Name) Then ctrl.Enabled = False
            End If

            If TypeOf ctrl Is Panel OrElse TypeOf ctrl Is GroupBox Then
                ' A container whose name contains "grub", in any case, takes the bar colour
                ' instead of the level colour.
                ctrl.BackColor = If(InStr(LCase(ctrl.Name), "grub") > 0, ObtenerColor_Barras, colorNivel)
            ElseIf TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is ComboBox OrElse TypeOf ctrl Is ProgressBar OrElse TypeOf ctrl Is MaskedTextBox OrElse TypeOf ctrl Is NumericUpDown Then
                ctrl.BackColor = ObtenercolorTextBox
            ElseIf TypeOf ctrl Is ListBox Then
                ctrl.BackColor = ObtenerColor_Fondo_Lista
            ElseIf TypeOf ctrl Is Label Then
                ctrl.ForeColor = Obtenercolorletra
            ElseIf TypeOf ctrl Is CheckBox OrElse TypeOf ctrl Is RadioButton OrElse TypeOf ctrl Is TrackBar Then
                ctrl.BackColor = Color.Transparent
                ctrl.ForeColor = Obtenercolorletra
            ElseIf TypeOf ctrl Is Button Then
                ' The four zoom buttons, matched by exact name, take their own colours; all other
                ' buttons share the button background.
                Select Case ctrl.Name
                    Case "fr_Zoom1" : ctrl.BackColor = ObtenercolorZoom1
                    Case "fr_Zoom2" : ctrl.BackColor = ObtenercolorZoom2
                    Case "fr_Zoom3" : ctrl.BackColor = ObtenercolorZoom3
                    Case "fr_Zoom4" : ctrl.BackColor = ObtenercolorZoom4
                    Case Else : ctrl.BackColor = ObtenercolorFondoBoton
                End Select
                ' The border colour is set on every button, but it only shows when the button is
                ' drawn with a flat style.
                CType(ctrl, Button).FlatAppearance.BorderColor = ObtenerColor_MarcoBoton
                ctrl.ForeColor = ObtenerColor_Letra_Boton
            ElseIf TypeOf ctrl Is DataGridView Then
                Dim rejilla As DataGridView = CType(ctrl, DataGridView)
                rejilla.BackgroundColor = ObtenerColor_Fondo_Grid
                rejilla.ColumnHeadersDefaultCellStyle.BackColor = ObtenerColor_Cabecera_Grid
                rejilla.DefaultCellStyle.SelectionBackColor = ObtenerColor_Color_Foco_Grid
                ' Selected cells always get black text, whatever the palette holds.
                rejilla.DefaultCellStyle.SelectionForeColor = Color.Black
            ElseIf TypeOf ctrl Is MonthCalendar Then
                Dim calendario As MonthCalendar = CType(ctrl, MonthCalendar)
                ' A MonthCalendar shares the text box background, and its title uses the bar
                ' colour.
                calendario.BackColor = ObtenercolorTextBox
                calendario.TitleBackColor = ObtenerColor_Barras
            ElseIf TypeOf ctrl Is PictureBox Then
                ' Pictures are made transparent so the container colour shows through.
                ctrl.BackColor = Color.Transparent
            End If
        Next
    End Sub
End Class
