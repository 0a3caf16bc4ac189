' Applies a color palette stored in the database to a Windows Forms form and all its nested
' controls, disables controls listed as restricted for the current menu and form, and records
' control captions in a Controles table. ColorearFormulario is the entry point. It loads the
' restriction list, picks a palette row through ObtenerIndicecol, and loads the "R,G,B" strings
' through ObtenerColoresBS. It then walks the form's controls, recursing into containers through
' ColorearSub so that nesting depth decides the container color. On the first call per instance,
' each visited control's text is gathered into _controlesProhibidos and written by
' GrabacionFormularios, which then clears _primera_llamada. The Obtener... properties expose the
' same palette strings as Color values with fixed fallbacks, and AumentarIndicecol advances the
' stored palette index, wrapping back to 1.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Public Class Colorear

    'Paleta de colores
    Dim _color1 As String
    ''' <summary>
    ''' Like _color1, each palette field holds text such as "200,10,30" copied from the colores
    ''' column with the same number (colorN into _colorN); a null column is stored as "0", which no
    ''' getter or coloring step can turn into a color.
    ''' </summary>
    Dim _color2 As String
    Dim _color3 As String
    Dim _color4 As String
    Dim _color5 As String
    Dim _color6 As String
    Dim _color7 As String
    Dim _color8 As String
    Dim _color9 As String
    Dim _color10 As String
    Dim _color11 As String
    Dim _color12 As String
    Dim _color13 As String
    Dim _color14 As String
    Dim _color15 As String
    Dim _color16 As String
    Dim _color18 As String
    Dim _color19 As String
    Dim _color17 As String
    Dim _color20 As String
    Dim _color21 As String
    Dim _color22 As String
    Dim _color23 As String
    ''' <summary>
    ''' Captions gathered during the first coloring pass and written to Controles by
    ''' GrabacionFormularios; the list is never cleared, and repeated captions are added again.
    ''' </summary>
    Private _controlesProhibidos As New List(Of String)
    Dim _conexion As OleDbConnection
    Dim _dirProcedimientos As String
    Dim _archivoProc As String
    Dim _llamador As String
    ''' <summary>
    ''' Stays True until GrabacionFormularios reaches its end, so caption collection and recording
    ''' happen only once per instance.
    ''' </summary>
    Dim _primera_llamada As Boolean = True
    Dim _indice_col As Long
    ''' <summary>
    ''' Names of controls to disable, reloaded at the start of every ColorearFormulario; it is
    ''' Nothing until that first call, and ColorearSub reads it.
    ''' </summary>
    Dim _controlesRestriccionInsertar As List(Of String)

    ''' <summary>
    ''' Only stores the arguments; no query runs here. disco and proc are always concatenated,
    ''' forming both the prefix of the Usuarios table and the user value matched in registro and
    ''' Usuarios.
    ''' </summary>
    Public Sub New(ByVal Conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal llamador As String)
        _llamador = llamador
        _conexion = Conexion
        _dirProcedimientos = disco
        _archivoProc = proc
        _primera_llamada = True
    End Sub

    ''' <summary>
    ''' Splits the "R,G,B" text and passes the three parts to Color.FromArgb, which converts them
    ''' implicitly to Integer; extra parts are ignored. Any failure falls back to the fixed color:
    ''' field not loaded, "0" from a null column, fewer than three parts, a non-numeric part, or a
    ''' value above 255. Example: "200,10,30" gives (200,10,30), while "0" gives WhiteSmoke.
    ''' </summary>
    Public ReadOnly Property ObtenerColorPadre As Color
        Get
            Try
                ' The declared bound does not matter, because Split's result replaces the array.
                Dim valor(3) As String
                valor = Split(_color1, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color2 is the panel color used one nesting level below the form in ColorearSub.
    ''' </summary>
    Public ReadOnly Property ObtenercolorHijo As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color2, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color3 colors containers at nesting level 3.
    ''' </summary>
    Public ReadOnly Property ObtenercolorNieto As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color3, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.DarkGray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color4 colors containers at level 4 and any deeper level.
    ''' </summary>
    Public ReadOnly Property ObtenercolorBisNieto As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color4, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color5 is the background of text inputs, combos, progress bars and numeric editors, and of
    ''' MonthCalendar bodies.
    ''' </summary>
    Public ReadOnly Property ObtenercolorTextBox As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color5, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color6 is the background of every button not named Button2, Button3, Button4 or Button7.
    ''' </summary>
    Public ReadOnly Property ObtenercolorFondoBoton As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color6, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color7 is the ForeColor of labels, check boxes, radio buttons and track bars.
    ''' </summary>
    Public ReadOnly Property Obtenercolorletra As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color7, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color8 to _color11 back the buttons named Button2, Button4, Button3 and Button7
    ''' respectively.
    ''' </summary>
    Public ReadOnly Property ObtenercolorZoom1 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color8, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenercolorZoom2 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color9, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenercolorZoom3 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color10, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenercolorZoom4 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color11, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color12 colors panels whose name contains "divisor" and MonthCalendar titles.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Barras As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color12, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenerColor_Foco As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color13, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenerColor_Resalto As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color14, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color15 is the FlatAppearance border color of buttons.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_MarcoBoton As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color15, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Silver
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color16 is the text color of buttons.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Letra_Boton As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color16, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color17 is the DataGridView column-header background.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Cabecera_Grid As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color17, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color18 is the DataGridView background.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Fondo_Grid As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color18, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color19 is the ListBox background.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Fondo_Lista As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color19, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenerColor_Color_Letra_Boton_Panel As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color20, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' _color21 is the DataGridView selection background.
    ''' </summary>
    Public ReadOnly Property ObtenerColor_Color_Foco_Grid As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color21, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenerColor_Campo3 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color22, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    Public ReadOnly Property ObtenerColor_Campo4 As Color
        Get
            Try
                Dim valor(3) As String
                valor = Split(_color23, ",")
                Return Color.FromArgb(valor(0), valor(1), valor(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Each check overrides the one before, so order settles overlapping names. "Verde_Tierra"
    ''' first matches "Verde" (4) and then itself (5), "Gris_Medio" gives 3 and then 2, and a source
    ''' matching none keeps 1.
    ''' </summary>
    Public Function ObtenerIndicecol() As Integer
        Dim sql As String
        Dim dtrColores As DataTableReader = Nothing
        Dim r As Integer = 1
        If _conexion.DataSource.Contains("Gris") Then r = 3
        If _conexion.DataSource.Contains("Lavanda") Then r = 1
        If _conexion.DataSource.Contains("Gris_Medio") Then r = 2
        If _conexion.DataSource.Contains("Verde") Then r = 4
        If _conexion.DataSource.Contains("Azul") Then r = 4
        If _conexion.DataSource.Contains("Naranja") Then r = 3
        If _conexion.DataSource.Contains("Verde_Tierra") Then r = 5
        If _conexion.DataSource.Contains("Salmon") Then r = 3
        If _conexion.DataSource.Contains("Rosa") Then r = 2
        If _conexion.DataSource.Contains("Azafran") Then r = 1
        If _conexion.DataSource.Contains("Amarillo_Tostado") Then r = 2
        If _conexion.DataSource.Contains("Azul_Pastel") Then r = 4
        Try
            ' The first Usuarios row's indice_col replaces the default. No row, a missing table,
            ' or a null value (DBNull cannot convert to Integer) keeps the default, because every
            ' exception is swallowed.
            sql = "SELECT indice_col FROM " + Replace(_dirProcedimientos, "'", "''") + Replace(_archivoProc, "'", "''") + ".Usuarios"

            Dim da As New OleDbDataAdapter(sql, _conexion)
            Dim dt As New DataTable
            ' Fill opens a closed connection and closes it again, so this works whether or not the
            ' caller opened _conexion.
            Dim alg As Integer = da.Fill(dt)

            dtrColores = dt.CreateDataReader
            If dtrColores.Read Then r = dtrColores.GetValue(0)
        Catch ex As Exception
        End Try

        If dtrColores IsNot Nothing Then dtrColores.Close()
        Return r
    End Function

    ''' <summary>
    ''' Loads the colores row whose id equals indice. If no row matches, or the query fails, every
    ''' palette field keeps its previous value, which is Nothing on a first load. IIf evaluates both
    ''' branches, and the 0 it picks for nulls becomes the string "0".
    ''' </summary>
    Private Sub ObtenerColoresBS(ByVal indice As Integer)
        Dim sqlColores As String
        Dim dtrColoresBS As DataTableReader = Nothing

        Try
            sqlColores = "SELECT * FROM colores WHERE id =" & indice

            Dim da As New OleDbDataAdapter(sqlColores, _conexion)
            Dim dt As New DataTable
            Dim alg As Integer = da.Fill(dt)

            dtrColoresBS = dt.CreateDataReader
            If dtrColoresBS.Read Then
                _color1 = IIf(IsDBNull(dtrColoresBS("color1")), 0, dtrColoresBS("color1"))
                _color2 = IIf(IsDBNull(dtrColoresBS("color2")), 0, dtrColoresBS("color2"))
                _color3 = IIf(IsDBNull(dtrColoresBS("color3")), 0, dtrColoresBS("color3"))
                _color4 = IIf(IsDBNull(dtrColoresBS("color4")), 0, dtrColoresBS("color4"))
                _color5 = IIf(IsDBNull(dtrColoresBS("color5")), 0, dtrColoresBS("color5"))
                _color7 = IIf(IsDBNull(dtrColoresBS("color7")), 0, dtrColoresBS("color7"))
                _color6 = IIf(IsDBNull(dtrColoresBS("color6")), 0, dtrColoresBS("color6"))
                _color8 = IIf(IsDBNull(dtrColoresBS("color8")), 0, dtrColoresBS("color8"))
                _color9 = IIf(IsDBNull(dtrColoresBS("color9")), 0, dtrColoresBS("color9"))
                _color10 = IIf(IsDBNull(dtrColoresBS("color10")), 0, dtrColoresBS("color10"))
                _color11 = IIf(IsDBNull(dtrColoresBS("color11")), 0, dtrColoresBS("color11"))
                _color12 = IIf(IsDBNull(dtrColoresBS("color12")), 0, dtrColoresBS("color12"))
                _color13 = IIf(IsDBNull(dtrColoresBS("color13")), 0, dtrColoresBS("color13"))
                _color14 = IIf(IsDBNull(dtrColoresBS("color14")), 0, dtrColoresBS("color14"))
                _color15 = IIf(IsDBNull(dtrColoresBS("color15")), 0, dtrColoresBS("color15"))
                _color16 = IIf(IsDBNull(dtrColoresBS("color16")), 0, dtrColoresBS("color16"))
                _color18 = IIf(IsDBNull(dtrColoresBS("color18")), 0, dtrColoresBS("color18"))
                _color19 = IIf(IsDBNull(dtrColoresBS("color19")), 0, dtrColoresBS("color19"))
                _color17 = IIf(IsDBNull(dtrColoresBS("color17")), 0, dtrColoresBS("color17"))
                _color20 = IIf(IsDBNull(dtrColoresBS("color20")), 0, dtrColoresBS("color20"))
                _color21 = IIf(IsDBNull(dtrColoresBS("color21")), 0, dtrColoresBS("color21"))
                _color22 = IIf(IsDBNull(dtrColoresBS("color22")), 0, dtrColoresBS("color22"))
                _color23 = IIf(IsDBNull(dtrColoresBS("color23")), 0, dtrColoresBS("color23"))
            End If
            dtrColoresBS.Close()
        Catch ex As Exception
        End Try

        If dtrColoresBS IsNot Nothing Then dtrColoresBS.Close()
    End Sub

    Public Function ObtenerRestriccionModificar(ByVal formulario As String) As Boolean
        ' Returns True when no registro row matches and False when one does. Example: _llamador
        ' "Ventas-Clientes" gives menu "Ventas". Unlike the color queries, this has no Try, so
        ' query errors reach the caller.
        Dim encontrar As Boolean = True
        'Compruebo que tengo permiso para modificar el formulario
        Dim menu As String = _llamador
        ' Any _llamador containing "interfazInicio", in any letter case, replaces the form name
        ' passed in.
        If LCase(_llamador).Contains(LCase("interfazInicio")) Then formulario = "interfazInicio"
        If _llamador.Contains("-") Then menu = _llamador.Split("-")(0)
        Dim sql As String = "SELECT TOP 1 * FROM registro WHERE menu='" + Replace(menu, "'", "''") + "' AND formulario='" + Replace(formulario, "'", "''") + "' AND usuario='" + Replace(_dirProcedimientos, "'", "''") + Replace(_archivoProc, "'", "''") + "';"
        Dim c As New ConexionBD(_conexion)
        Dim tr As DataTableReader = c.ConsultaBD_DataTableReader(sql)
        If tr.Read() Then
            encontrar = False
        End If
        tr.Close()
        Return encontrar
    End Function

    ''' <summary>
    ''' Returns the control column of every registro row matching menu, form and user, with
    ''' duplicates kept. The local list shadows the field of the same name; the caller stores the
    ''' result. The "interfazInicio" override is applied by the caller, not here.
    ''' </summary>
    Private Function ObtenerRestriccionInsertar(ByVal formulario As String) As List(Of String)
        Dim _controlesRestriccionInsertar As New List(Of String)
        Dim menu As String = _llamador
        If _llamador.Contains("-") Then menu = _llamador.Split("-")(0)
        Dim sql As String = "SELECT * FROM registro WHERE menu='" + Replace(menu, "'", "''") + "' AND formulario='" + Replace(formulario, "'", "''") + "' AND usuario='" + Replace(_dirProcedimientos, "'", "''") + Replace(_archivoProc, "'", "''") + "';"
        Dim c As New ConexionBD(_conexion)
        Dim tr As DataTableReader = c.ConsultaBD_DataTableReader(sql)
        While tr.Read()
            _controlesRestriccionInsertar.Add(tr("control"))
        End While
        tr.Close()
        Return _controlesRestriccionInsertar
    End Function

    Public Sub ColorearFormulario(ByRef form As Form)
        ' Example: a form named "frmClientes" opened from a caller containing "InterfazInicio" is
        ' looked up as "interfazInicio".
        Dim formulario As String = form.Name
        If LCase(_llamador).Contains(LCase("interfazInicio")) Then
            formulario = "interfazInicio"
        End If
        ' The restrictions and the palette must be loaded before the loop below and ColorearSub,
        ' because both read these fields.
        _controlesRestriccionInsertar = ObtenerRestriccionInsertar(formulario)

        'Colores de muestra
        ObtenerColoresBS(ObtenerIndicecol)

        'Definimos las variables color
        Dim valores(3) As String
        Dim color2(3) As String
        ' The button border color is parsed once here and reused for every button at this level.
        color2 = Split(_color15, ",")
        For Each obj As Control In form.Controls
            ' Set inside each iteration and reset at its end, so a failing statement is skipped
            ' and coloring continues. Examples of such failures are a control whose Tag is
            ' Nothing, an unparsable palette string, or a failed logo load.
            On Error Resume Next
            ' Recursion happens before the container's own coloring and before the Tag check, so a
            ' container marked "no color change" still has its children colored. The children of
            ' panelBotones, dgvLista and menu are never visited.
            If obj.Name <> "panelBotones" And obj.Name <> "dgvLista" And obj.Name <> "menu" Then
                If obj.HasChildren Then
                    ColorearSub(obj, 2)
                End If
            End If
            ' The Tag marker skips both coloring and enabling or disabling, but not the caption
            ' collection further down.
            If obj.Tag.ToString.Contains("@-No Cambio de color-@") = False Then
                'Decidimos según tipo de objeto lo que hacemos con los colores (creo que se podría hacer uso del picturebox en algunos formularios)
                If TypeOf obj Is Panel Or TypeOf obj Is GroupBox Then
                    ' Matched in any letter case, for example "panelDivisor1" or "DIVISOR".
                    If InStr(LCase(obj.Name), "divisor") > 0 Then
                        valores = Split(_color12, ",")
                    Else
                        valores = Split(_color1, ",")
                    End If
                ElseIf TypeOf obj Is TextBox Or TypeOf obj Is ComboBox Or TypeOf obj Is ProgressBar Or
                TypeOf obj Is MaskedTextBox Or TypeOf obj Is NumericUpDown Then
                    valores = Split(_color5, ",")
                ElseIf TypeOf obj Is ListBox Then
                    valores = Split(_color19, ",")
                ElseIf TypeOf obj Is Label Or TypeOf obj Is CheckBox Or TypeOf obj Is RadioButton Or
            TypeOf obj Is TrackBar Then
                    valores = Split(_color7, ",")
                ElseIf TypeOf obj Is Button Then
                    ' Only these exact names get the four special button colors; any other button
                    ' name uses _color6.
                    If obj.Name = "Button2" Then
                        valores = Split(_color8, ",")
                    ElseIf obj.Name = "Button4" Then
                        valores = Split(_color9, ",")
                    ElseIf obj.Name = "Button3" Then
                        valores = Split(_color10, ",")
                    ElseIf obj.Name = "Button7" Then
                        valores = Split(_color11, ",")
                    Else
                        valores = Split(_color6, ",")
                    End If
                    ' Buttons are re-enabled on every pass, so a button dropped from registro
                    ' becomes usable on the next call. DateTimePickers below are only ever
                    ' disabled.
                    obj.Enabled = True
                    If _controlesRestriccionInsertar.Contains(obj.Name) Then obj.Enabled = False
                End If
                If TypeOf obj Is DateTimePicker Then
                    If _controlesRestriccionInsertar.Contains(obj.Name) Then obj.Enabled = False
                End If
                'Aplicamos colores según tipo de objeto
                If TypeOf obj Is Label Then
                    obj.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is CheckBox Or TypeOf obj Is RadioButton Or
                    TypeOf obj Is TrackBar Then
                    obj.BackColor = Color.Transparent
                    obj.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is DataGridView Then
                    Dim grid As DataGridView
                    grid = obj
                    ' Grids ignore the color chosen above and take three palette entries of their
                    ' own; the selection text color is fixed black.
                    valores = Split(_color18, ",")
                    grid.BackgroundColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color17, ",")
                    grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color21, ",")
                    grid.DefaultCellStyle.SelectionBackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    grid.DefaultCellStyle.SelectionForeColor = Color.Black
                ElseIf TypeOf obj Is MonthCalendar Then
                    Dim calendario As MonthCalendar
                    calendario = obj
                    ' MonthCalendar also ignores the color chosen above and uses the text-box and
                    ' divisor colors.
                    valores = Split(_color5, ",")
                    calendario.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color12, ",")
                    calendario.TitleBackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is PictureBox Then
                    obj.BackColor = Color.Transparent
                Else
                    ' Types not matched in the first chain, such as DateTimePicker, reach this
                    ' line with valores still holding the previous control's colors.
                    obj.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    If TypeOf obj Is Button Then
                        Dim boton As Button
                        boton = obj
                        boton.FlatAppearance.BorderColor = Color.FromArgb(color2(0), color2(1), color2(2))
                        valores = Split(_color16, ",")
                        boton.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    ElseIf TypeOf obj Is PictureBox Then
                        obj.BackColor = Color.Transparent
                    End If
                End If

                'colorear imagen
                If TypeOf obj Is PictureBox Then
                    ' The image is cleared first, so a missing file leaves the box empty. The path
                    ' is StartupPath\procedimientos\ plus the imgLogo column of the first empresa
                    ' row.
                    If obj.Name = "imgLogo" Then
                        Dim im As PictureBox
                        im = obj
                        Dim c As New ConexionBD(_conexion)
                        im.Image = Nothing
                        Dim DR As DataTableReader = c.ConsultaBD_DataTableReader("Select * from empresa")
                        If DR.Read Then
                            If IO.File.Exists(Application.StartupPath & "\procedimientos\" & DR("imgLogo")) Then
                                im.Load(Application.StartupPath & "\procedimientos\" & DR("imgLogo"))
                            End If
                        End If
                    End If
                End If
            End If

            ' Controls excluded by the Tag marker are still collected here.
            If _primera_llamada Then
                ObtenerControlesProhibidos(obj)
            End If
            On Error GoTo 0
        Next

        ' Runs once, after all controls of every level have been collected, and clears
        ' _primera_llamada.
        If _primera_llamada Then
            GrabacionFormularios()
        End If

    End Sub

    ''' <summary>
    ''' Same rules as the top-level loop, except that containers take the level color. Example: Form
    ''' &gt; Panel A (_color1) &gt; Panel B (_color2) &gt; GroupBox C (_color3) &gt; Panel D
    ''' (_color4) &gt; Panel E (_color4, since any level above 4 reuses _color4).
    ''' </summary>
    Private Sub ColorearSub(ByRef panel As Control, ByVal nivel As Integer)
        Dim valores(3) As String
        Dim color2(3) As String
        color2 = Split(_color15, ",")
        Dim colorSub As String
        ' Level 1 never arises from the shown calls, because ColorearFormulario starts recursion
        ' at 2.
        Select Case nivel
            Case 1 : colorSub = _color1
            Case 2 : colorSub = _color2
            Case 3 : colorSub = _color3
            Case 4 : colorSub = _color4
            Case Else : colorSub = _color4
        End Select
        'Recorremos los objetos del panel o similar
        For Each obj As Control In panel.Controls
            On Error Resume Next
            ' Each nested container goes one level deeper, giving its own child panels the next
            ' palette color.
            If obj.Name <> "panelBotones" And obj.Name <> "dgvLista" And obj.Name <> "menu" Then
                If obj.HasChildren Then
                    ColorearSub(obj, nivel + 1)
                End If
            End If
            If obj.Tag.ToString.Contains("@-No Cambio de color-@") = False Then
                'Decidimos según tipo de objeto lo que hacemos con los colores (creo que se podría hacer uso del picturebox en algunos formularios)
                If TypeOf obj Is Panel Or TypeOf obj Is GroupBox Then
                    If InStr(LCase(obj.Name), "divisor") > 0 Then
                        valores = Split(_color12, ",")
                    Else
                        ' Only panels and group boxes take the level color; every other type is
                        ' colored as at top level.
                        valores = Split(colorSub, ",")
                    End If
                ElseIf TypeOf obj Is TextBox Or TypeOf obj Is ComboBox Or TypeOf obj Is ProgressBar Or
            TypeOf obj Is MaskedTextBox Or TypeOf obj Is NumericUpDown Then
                    valores = Split(_color5, ",")
                ElseIf TypeOf obj Is ListBox Then
                    valores = Split(_color19, ",")
                ElseIf TypeOf obj Is Label Or TypeOf obj Is CheckBox Or TypeOf obj Is RadioButton Or
            TypeOf obj Is TrackBar Then
                    valores = Split(_color7, ",")
                ElseIf TypeOf obj Is Button Then
                    If obj.Name = "Button2" Then
                        valores = Split(_color8, ",")
                    ElseIf obj.Name = "Button4" Then
                        valores = Split(_color9, ",")
                    ElseIf obj.Name = "Button3" Then
                        valores = Split(_color10, ",")
                    ElseIf obj.Name = "Button7" Then
                        valores = Split(_color11, ",")
                    Else
                        valores = Split(_color6, ",")
                    End If
                    obj.Enabled = True
                    ' The same restriction list applies to nested buttons, so a disabled control
                    ' is found at any depth.
                    If _controlesRestriccionInsertar.Contains(obj.Name) Then obj.Enabled = False
                End If
                If TypeOf obj Is DateTimePicker Then
                    If _controlesRestriccionInsertar.Contains(obj.Name) Then obj.Enabled = False
                End If

                'Aplicamos colores según tipo de objeto
                If TypeOf obj Is Label Then
                    obj.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is CheckBox Or TypeOf obj Is RadioButton Or
            TypeOf obj Is TrackBar Then
                    obj.BackColor = Color.Transparent
                    obj.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is DataGridView Then
                    Dim grid As DataGridView
                    grid = obj
                    valores = Split(_color18, ",")
                    grid.BackgroundColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color17, ",")
                    grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color21, ",")
                    grid.DefaultCellStyle.SelectionBackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    grid.DefaultCellStyle.SelectionForeColor = Color.Black
                ElseIf TypeOf obj Is MonthCalendar Then
                    Dim calendario As MonthCalendar
                    calendario = obj
                    valores = Split(_color5, ",")
                    calendario.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    valores = Split(_color12, ",")
                    calendario.TitleBackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                ElseIf TypeOf obj Is PictureBox Then
                    obj.BackColor = Color.Transparent
                Else
                    obj.BackColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    If TypeOf obj Is Button Then
                        Dim boton As Button
                        boton = obj
                        boton.FlatAppearance.BorderColor = Color.FromArgb(color2(0), color2(1), color2(2))
                        valores = Split(_color16, ",")
                        boton.ForeColor = Color.FromArgb(valores(0), valores(1), valores(2))
                    End If
                End If
                'colorear imagen
                If TypeOf obj Is PictureBox Then
                    ' Same logo loading as at top level, so imgLogo can sit inside any container.
                    If obj.Name = "imgLogo" Then
                        Dim im As PictureBox
                        im = obj
                        Dim c As New ConexionBD(_conexion)
                        im.Image = Nothing
                        Dim DR As DataTableReader = c.ConsultaBD_DataTableReader("Select * from empresa")
                        If DR.Read Then
                            If IO.File.Exists(Application.StartupPath & "\procedimientos\" & DR("imgLogo")) Then
                                im.Load(Application.StartupPath & "\procedimientos\" & DR("imgLogo"))
                            End If
                        End If
                    End If
                End If
            End If
            ' Nested controls are collected too, feeding the single write done by the top-level
            ' call.
            If _primera_llamada Then
                ObtenerControlesProhibidos(obj)
            End If
            On Error GoTo 0
        Next
    End Sub

    ''' <summary>
    ''' Advances the stored palette index and wraps back to 1. Example: with index 3 and limit 5, 4
    ''' is written; with index 5 and limit 5, 1 is written.
    ''' </summary>
    Public Sub AumentarIndicecol()
        Dim sql As String
        Dim comando As OleDbCommand = New OleDbCommand()
        Dim dtrColores As DataTableReader = Nothing
        Dim r As Integer = 1
        Dim contador As Integer

        contador = ObtenerIndicecol()

        Try
            sql = "SELECT * FROM colores"
            Dim da As New OleDbDataAdapter(sql, _conexion)
            Dim dt As New DataTable
            da.Fill(dt)

            dtrColores = dt.CreateDataReader
            ' The limit is the first column of the first colores row, in whatever order the
            ' provider returns rows; with no row it stays 1, so the index is reset to 1.
            If dtrColores.Read Then
                r = dtrColores.GetValue(0)
            End If

            If contador >= r Then
                contador = 0
            End If
            ' Updates the Usuarios row with id 1 whose disco equals dir+proc. ExecuteNonQuery
            ' needs _conexion already open, and any failure is silently ignored.
            sql = "UPDATE Usuarios SET indice_col=" & contador + 1 & " WHERE id=1 " + " AND disco='" + Replace(_dirProcedimientos, "'", "''") + Replace(_archivoProc, "'", "''") + "';"
            comando = New OleDbCommand(sql, _conexion)
            comando.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        If comando IsNot Nothing Then comando.Dispose()
        If dtrColores IsNot Nothing Then dtrColores.Close()
    End Sub

    ''' <summary>
    ''' Records captions for GrabacionFormularios: grids give each non-empty column header, and
    ''' other controls give their Text. The listed names are skipped entirely.
    ''' </summary>
    Private Sub ObtenerControlesProhibidos(ByVal ctrl As System.Windows.Forms.Control)
        If ctrl.Name = "idempresa" Or ctrl.Name = "dgvLista_id_pro_alquileres" Or ctrl.Name = "dgvLista_pro_alquileres_av" Or ctrl.Name = "iduser" Or ctrl.Name = "dgvLista_pro_alquileres_id" Or ctrl.Name = "dgvLista_pro_alquileres_motivos_canc" Or ctrl.Name = "dgvLista_pro_alquileres_concepto" Or ctrl.Name = "dgvLista_pro_alquileres_centro" Or ctrl.Name = "dgvLista_pro_alquileres_lote" Or ctrl.Name = "dgvLista_pro_alquileres_campo1" Or ctrl.Name = "dgvLista_pro_alquileres_campo2" Then
            'No hacemos nada con esta línea porque genera un error
        Else
            If TypeOf ctrl Is DataGridView Then
                Dim dgv As New DataGridView
                dgv = ctrl
                For Each column As DataGridViewColumn In dgv.Columns
                    If column.HeaderText.Length > 0 Then
                        ObtenerControlProhibidoSeleccionado(column.HeaderText)
                    End If
                Next
            Else
                If ctrl.Text.Length > 0 Then
                    ObtenerControlProhibidoSeleccionado(ctrl.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The pattern finds runs of word characters other than E, O, N, F, T and underscore. Since the
    ''' text is lowercased first, any letter or digit matches. Example: "Guardar" is kept, while
    ''' "__" and "--" are not; single-character texts never reach the regex.
    ''' </summary>
    Private Sub ObtenerControlProhibidoSeleccionado(ByVal texto As String)
        If texto.Length > 1 Then
            Dim regex As New Regex("([^\WEONFT_\s]+(\s[^\WEONFT_\s]+)*)")
            Dim coincidencias As MatchCollection = regex.Matches(LCase(texto))
            If coincidencias.Count > 0 Then
                _controlesProhibidos.Add(texto)
            End If
        End If
    End Sub

    Private Sub GrabacionFormularios()
        ' Resume Next covers the whole method, so one failed query or insert skips only that
        ' statement and the remaining captions are still processed.
        On Error Resume Next
        Dim maximo As Long = 1
        Dim c As New ConexionBD(_conexion)
        Dim DR As DataTableReader = c.ConsultaBD_DataTableReader("SELECT MAX(id) FROM Controles;")
        If DR.Read Then
            ' The next id is MAX(id)+1, or 1 when the table is empty; if this read fails, maximo
            ' stays 1.
            maximo = IIf(IsDBNull(DR("MAX(id)")), 0, DR("MAX(id)")) + 1
        End If
        DR.Close()
        For Each i As String In _controlesProhibidos
            If i.Length > 1 Then
                ' Captions are cut to 255 characters, then every underscore is replaced by the
                ' literal "foamber" before lookup and insert.
                If i.Length > 255 Then i = i.Substring(0, 255)
                If i.Contains("_") Then
                    i = i.Replace("_", "foamber")
                End If
                ' Each caption is looked up before insert, so one already in Controles, or
                ' inserted earlier in this loop, is not added again.
                DR = c.ConsultaBD_DataTableReader("SELECT * FROM Controles WHERE control='" & Replace(i, "'", "''", 1, -1) & "';")
                If DR.Read = False Then
                    DR.Close()
                    ' New rows get consecutive ids starting at maximo, with modificacion and
                    ' borrado both 0.
                    c.GrabacionBD("INSERT INTO Controles (id,control,modificacion,borrado) VALUES(" & maximo & ", '" & Replace(i, "'", "''", 1, -1) & "',0,0)")
                    maximo = maximo + 1
                End If
            End If
        Next
        ' Cleared even if some inserts failed, so later calls on this instance skip collection.
        _primera_llamada = False
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Returns False when Controles already has a row for _llamador. Otherwise it inserts one with
    ''' modificacion 1 and no id, and returns True. Query errors propagate to the caller.
    ''' </summary>
    Private Function ObtenerControlProhibidoTexto() As Boolean
        Dim buscarControl As Boolean = True
        'Compruebo que tengo permiso para modificar el texto
        Dim c As New ConexionBD(_conexion)
        Dim tr As DataTableReader = c.ConsultaBD_DataTableReader("SELECT TOP 1 * FROM Controles WHERE control='" + Replace(_llamador, "'", "''") + "';")
        If tr.Read() Then
            buscarControl = False
        Else
            c.GrabacionBD("Insert into Controles(control,modificacion,borrado) values('" + Replace(_llamador, "'", "''") + "',1,0)")
        End If
        tr.Close()
        Return buscarControl
    End Function

End Class
