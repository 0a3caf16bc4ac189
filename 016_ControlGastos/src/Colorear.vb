''' <summary>
''' Loads one colour scheme from the color table and paints every control of a form with it. The
''' first time a caller name is seen, it also gathers the visible texts of the controls and stores
''' the new ones in the export table. Each colour field holds a string such as "255,128,0" that is
''' split on Chr(44), the comma, into red, green and blue parts.
''' </summary>
Public Class Colorear


    Private FormColors_RGBPadre As String
    Private FormColors_RGBHijo As String
    Private FormColors_RGBNieto As String
    Private FormColors_RGBBisNieto As String
    Private FormColors_RGBTextBoxReadOnly As String
    Private FormColors_RGBLabels As String
    Private FormColors_RGBZoom1 As String
    Private FormColors_RGBZoom2 As String
    Private FormColors_RGBZoom3 As String
    Private FormColors_RGBZoom4 As String
    Private FormColors_RGBFondoBoton As String
    Private FormColors_RGBMarcoBoton As String
    Private FormColors_RGBLetraBoton As String
    Private FormColors_RGBCabeceraGrid As String
    Private FormColors_RGBFondoGrid As String
    Private FormColors_RGBFondoLista As String
    Private FormColors_RGBBotonPanel As String
    Private FormColors_RGBFocoGrid As String
    Private FormColors_RGBBarras As String
    Private FormColors_RGBFoco As String
    Private FormColors_RGBResalto As String
    Private FormColors_Campo3 As String
    Private FormColors_Campo4 As String

    ''' <summary>
    ''' Texts collected by Colorear_controles_restringir across every ColorearFormulario call.
    ''' Nothing in this class clears it.
    ''' </summary>
    Private listadelabels As List(Of String) = New List(Of String)
    Dim ConAux As OleDb.OleDbConnection
    Dim Discoaux As String
    Dim Procaux As String
    Dim FormularioLlama As String
    ''' <summary>
    ''' Overwritten in the constructor by CompruebaSesion and set to False after the first export,
    ''' so texts are gathered and exported at most once per instance.
    ''' </summary>
    Private restriccionmodificardatos As Boolean = True
    Private cont As Long
    ''' <summary>
    ''' Names of controls to disable, rebuilt at the start of each ColorearFormulario call. Only
    ''' buttons and DateTimePickers are checked against it.
    ''' </summary>
    Private Cadena_date_time_pickers As List(Of String)

    ''' <summary>
    ''' Constructor de la clase
    ''' </summary>
    ''' <param name="Conexion">Conexion con la que se ha abierto el formulario</param>
    ''' <param name="disco">Disco para abrir el formulario</param>
    ''' <param name="proc">Procedencia(Unidad) para abrir el formulario</param>
    ''' <param name="llamador">Formulario que llama</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal llamador As String)
        FormularioLlama = llamador
        ConAux = Conexion
        Discoaux = disco
        Procaux = proc
        ' Runs a query and may insert a row into copiago, so constructing this class already
        ' registers the caller name, even if no form is ever painted.
        restriccionmodificardatos = CompruebaSesion()
    End Sub

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de las capas padres
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColorPadre As Color
        Get
            ' The fields stay Nothing until ColorearFormulario has loaded the scheme, so before
            ' that this returns the fallback colour. A part outside 0 to 255, a non-numeric part
            ' or fewer than three parts also ends in the Catch; the other getters follow the same
            ' rule.
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBPadre, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de las capas hijas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorHijo As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBHijo, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de las capas NIETOS
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorNieto As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBNieto, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.DarkGray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de las capas bisNIETOS
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorBisNieto As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBBisNieto, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.WhiteSmoke
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de los textbox 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorTextBox As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBTextBoxReadOnly, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Color de fondo del boton 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorFondoBoton As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBFondoBoton, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de las letras labels checkbox trackbar
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Obtenercolorletra As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBLabels, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Zoom1
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorZoom1 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBZoom1, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Zoom2
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorZoom2 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBZoom2, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Zoom3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorZoom3 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBZoom3, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Zoom4
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenercolorZoom4 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBZoom4, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Color de las barras de dataGrid y de los MenuStrip
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Barras As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBBarras, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Gray
            End Try
        End Get
    End Property

    ''' <summary>
    ''' variable CalnoRel que nos indica el color del foco de los textbox y otras cosas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Foco As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBFoco, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property

    ''' <summary>
    ''' variable CalnoRel que nos indica el color de resalto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Resalto As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBResalto, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Yellow
            End Try
        End Get
    End Property

    ''' <summary>
    ''' variable CalnoRel que nos indica el color del marco de los botones y otras cosas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_MarcoBoton As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBMarcoBoton, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Silver
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Color que nos indica el color de la letra que tienen los botones
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Letra_Boton As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBLetraBoton, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de la cabecera que tienen los gridviews.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Cabecera_Grid As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBCabeceraGrid, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del fondo que tienen los gridviews.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Fondo_Grid As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBFondoGrid, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de fondo de las listas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Fondo_Lista As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBFondoLista, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel Cambio de color a los botones que hay en los panel
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Color_Letra_Boton_Panel As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBBotonPanel, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.Black
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color de la seleccion de elemento en el gridView
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Color_Foco_Grid As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_RGBFocoGrid, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Campo3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Campo3 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_Campo3, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Variable CalnoRel que nos indica el color del Campo4
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ObtenerColor_Campo4 As Color
        Get
            Try
                Dim CadenaAux(3) As String
                CadenaAux = Split(FormColors_Campo4, Chr(44))
                Return Color.FromArgb(CadenaAux(0), CadenaAux(1), CadenaAux(2))
            Catch ex As Exception
                Return Color.White
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Funcion que nos busca en la base de datos el indice de color configurado,
    ''' que nos sirve de indice para colorear los formularios.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerIndicecol() As Integer
        Dim ConsultaSQL As String
        Dim Reader As DataTableReader = Nothing
        Dim retorno As Integer = 1
        ' Later checks overwrite earlier ones, so when the data source contains several of these
        ' names the last match in this list wins. A name such as "Wellalor32" also contains
        ' "Wellalor3".
        If ConAux.DataSource.Contains("Wellalor3") Then retorno = 3
        If ConAux.DataSource.Contains("Wellalor8") Then retorno = 1
        If ConAux.DataSource.Contains("Wellalor9") Then retorno = 2
        If ConAux.DataSource.Contains("Wellalor10") Then retorno = 4
        If ConAux.DataSource.Contains("Wellalor11") Then retorno = 4
        If ConAux.DataSource.Contains("Wellalor12") Then retorno = 3
        If ConAux.DataSource.Contains("Wellalor13") Then retorno = 5
        If ConAux.DataSource.Contains("estructura") Then retorno = 3
        If ConAux.DataSource.Contains("RGP") Then retorno = 2
        If ConAux.DataSource.Contains("VUELTA.BAK") Then retorno = 1
        If ConAux.DataSource.Contains("VUELTA.GBD") Then retorno = 2
        If ConAux.DataSource.Contains("PIEL") Then retorno = 4

        ' A row in this installation's Contador table overrides the data-source default, and only
        ' its first row is read. If the query fails, the default chosen above is returned.
        Try
            ConsultaSQL = "SELECT Indicecol FROM " & Discoaux & Procaux & ".Contador"
            Dim adaptadorSQL As New OleDb.OleDbDataAdapter(ConsultaSQL, ConAux)
            Dim tabla As New DataTable
            Dim numero_rows As Integer = adaptadorSQL.Fill(tabla)
            Reader = tabla.CreateDataReader
            If Reader.Read Then
                retorno = Reader.GetValue(0)
            End If

        Catch ex As Exception

        End Try
        ' Also closes the reader when the Try failed after it was created.
        If Reader IsNot Nothing Then Reader.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Funcion privada que cargamos el resto de variables CalnoRel con los colores seleccionados por el usuario
    ''' el valor dado a indicecol hara que utilicemos uno o otro color que hemos parametrizado a traves de la
    ''' funcion ObtenerIndicecol anterior
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CargarColoresDefinidos(ByVal indicecol As Integer)
        Dim consultasql As String
        Dim reader As DataTableReader = Nothing

        Try
            ' Only the first row for the index is used. With no row or a failed query, every field
            ' keeps its earlier value, which is Nothing on the first call.
            consultasql = "SELECT * FROM color WHERE indicecol = " & indicecol

            Dim adaptadorSQL As New OleDb.OleDbDataAdapter(consultasql, ConAux)
            Dim tabla As New DataTable
            Dim numero_rows As Integer = adaptadorSQL.Fill(tabla)
            reader = tabla.CreateDataReader

            If reader.Read Then
                ' A null column is stored as 0 rather than Nothing.
                FormColors_RGBPadre = IIf(IsDBNull(reader("Color_Form_Padre")), 0, reader("Color_Form_Padre"))
                FormColors_RGBHijo = IIf(IsDBNull(reader("Color_Form_Hijo")), 0, reader("Color_Form_Hijo"))
                FormColors_RGBNieto = IIf(IsDBNull(reader("Color_Form_Nieto")), 0, reader("Color_Form_Nieto"))
                FormColors_RGBBisNieto = IIf(IsDBNull(reader("Color_Form_Bisnieto")), 0, reader("Color_Form_Bisnieto"))
                FormColors_RGBTextBoxReadOnly = IIf(IsDBNull(reader("Color_Form_TextBox_ReadOnly")), 0, reader("Color_Form_TextBox_ReadOnly"))
                FormColors_RGBLabels = IIf(IsDBNull(reader("Color_Labels")), 0, reader("Color_Labels"))
                FormColors_RGBFondoBoton = IIf(IsDBNull(reader("Color_Form_FondoBoton")), 0, reader("Color_Form_FondoBoton"))
                FormColors_RGBZoom1 = IIf(IsDBNull(reader("Color_Form_Zoom1")), 0, reader("Color_Form_Zoom1"))
                FormColors_RGBZoom2 = IIf(IsDBNull(reader("Color_Form_Zoom2")), 0, reader("Color_Form_Zoom2"))
                FormColors_RGBZoom3 = IIf(IsDBNull(reader("Color_Form_Zoom3")), 0, reader("Color_Form_Zoom3"))
                FormColors_RGBZoom4 = IIf(IsDBNull(reader("Color_Form_Zoom4")), 0, reader("Color_Form_Zoom4"))
                FormColors_RGBBarras = IIf(IsDBNull(reader("Color_Form_Barras")), 0, reader("Color_Form_Barras"))
                FormColors_RGBFoco = IIf(IsDBNull(reader("Color_Foco")), 0, reader("Color_Foco"))
                FormColors_RGBResalto = IIf(IsDBNull(reader("Color_Resalto")), 0, reader("Color_Resalto"))
                FormColors_RGBMarcoBoton = IIf(IsDBNull(reader("Color_Marco_Boton")), 0, reader("Color_Marco_Boton"))
                FormColors_RGBLetraBoton = IIf(IsDBNull(reader("Color_Form_Letra_Boton")), 0, reader("Color_Form_Letra_Boton"))
                FormColors_RGBFondoGrid = IIf(IsDBNull(reader("Color_Fondo_Grid")), 0, reader("Color_Fondo_Grid"))
                FormColors_RGBCabeceraGrid = IIf(IsDBNull(reader("Color_Cabecera_Grid")), 0, reader("Color_Cabecera_Grid"))
                FormColors_RGBBotonPanel = IIf(IsDBNull(reader("Color_Letra_Boton_Panel")), 0, reader("Color_Letra_Boton_Panel"))
                FormColors_RGBFocoGrid = IIf(IsDBNull(reader("Color_Foco_Grid")), 0, reader("Color_Foco_Grid"))
                'Campo3 y Campo4 los hemos utilizado en Wellalor32 para añadir mas colores
                FormColors_Campo3 = IIf(IsDBNull(reader("Campo_3")), 0, reader("Campo_3"))
                FormColors_Campo4 = IIf(IsDBNull(reader("Campo_4")), 0, reader("Campo_4"))
            End If
            reader.Close()
        Catch ex As Exception
        End Try
        If reader IsNot Nothing Then reader.Close()
    End Sub


    ''' <summary>
    ''' comprobamos que al usuario se le permite modificar o no datos
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerRestriccionModificar(ByVal formulario As String) As Boolean
        Dim retorno As Boolean = True
        Dim aquien As String = FormularioLlama
        Dim consultaSQL As String
        Dim ConsultaBD As ConexionBD
        Dim reader As DataTableReader
        'chapuza NUEVA
        If LCase(FormularioLlama).Contains(LCase("PesaReg")) Then formulario = "Lpesa"

        ' Only the part before the first "-" identifies the caller, so "Clientes-2" is looked up
        ' as "Clientes".
        If FormularioLlama.Contains("-") Then aquien = FormularioLlama.Split("-")(0)

        consultaSQL = "SELECT no_insertar FROM restringir_insert WHERE formulario = '" & _
        aquien & "' and medico = '" & formulario & "' and disco = '" & Discoaux & Procaux & "'"


        ConsultaBD = New ConexionBD(ConAux)
        reader = ConsultaBD.ConsultaBD_DataTableReader(consultaSQL)
        ' Any matching row means the user may not insert or modify in this form, so the result is
        ' False; with no row it stays True.
        If reader.Read Then
            retorno = False
        End If
        reader.Close()

        Return retorno
    End Function

    ''' <summary>
    ''' Funcion privada que nos busca los formularios donde el usuario tiene prohibidas las modificaciones
    ''' y nos devuelve una lista con los controles que no debe modificar.
    ''' </summary>
    ''' <param name="formulario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Obtencion_restricciones(ByVal formulario As String) As Generic.List(Of String)
        Dim retorno As Generic.List(Of String) = New Generic.List(Of String)
        Dim aquien As String = FormularioLlama
        Dim consultaSQL As String
        Dim ConsultaBD As ConexionBD
        Dim reader As DataTableReader
        If FormularioLlama.Contains("-") Then aquien = FormularioLlama.Split("-")(0)

        ' Returns the medico column of every row whose control column equals the form name.
        ' ColorearFormulario compares these values against control names, and duplicates are kept.
        consultaSQL = "SELECT medico FROM restringir_insert WHERE formulario = '" & _
        aquien & "' and control = '" & formulario & "' and disco = '" & Discoaux & Procaux & "'"


        ConsultaBD = New ConexionBD(ConAux)
        reader = ConsultaBD.ConsultaBD_DataTableReader(consultaSQL)
        Do While reader.Read
            retorno.Add(reader("medico"))
        Loop
        reader.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Funcion publica que es la encargada de colorear todos los controles de un formulario.
    ''' </summary>
    ''' <param name="form"></param>
    ''' <remarks></remarks>
    Public Sub ColorearFormulario(ByRef form As Form)
        Dim Formulario As String
        Dim ctrl As Control
        Formulario = form.Name

        If LCase(FormularioLlama).Contains(LCase("PesaReg")) Then
            Formulario = "Lpesa"
        End If
        'Buscamos los controles a los que no se les permite introducir o modificar datos
        Cadena_date_time_pickers = Obtencion_restricciones(Formulario)

        ' The colours are reloaded from the database on every call, so a changed index is picked
        ' up the next time a form is painted.
        CargarColoresDefinidos(ObtenerIndicecol) ' llenamos nuestro objeto con los datos que tenemos en base de datos. generamos el color NORMAL si no tiene

        Dim Matrizcolores(3) As String
        Dim MatrizBordes(3) As String
        ' The border colour is parsed once here and reused for every button.
        MatrizBordes = Split(FormColors_RGBMarcoBoton, Chr(44))

        For Each ctrl In form.Controls
            '  ***Cuando llamamos a una forma (Form) lo hacemos de forma recursiva
            '     va llamando a esta funcion, hasta que no hay ningun hijo que colorear
            '     empieza en el formulario, luego mira si este tiene Hijos, si tiene hijos, mira el hijo y si tiene hijos
            '     colorea los hijos, mira si el hijo del hijo tiene hijos, y si tiene vuelve a repetir el proceso.
            On Error Resume Next

            ' Controls with these names are not entered, but they are still painted below as
            ' controls of their own type.
            If ctrl.Name <> "MenuStrip1" And ctrl.Name <> "StatusStripStd" And ctrl.Name <> "ToolStripEstandar" Then
                ' Children are painted before their container. Top-level containers pass level 2,
                ' so their children take the Hijo colour while the container itself takes Padre.
                If ctrl.HasChildren Then
                    'Pasamos recursivamente por la poblacion de controles 
                    'y les metemos el color 
                    Colorear_panel(ctrl, 2)
                End If
            End If
            ' This is a substring test, so any Tag containing "SinColo", such as "SinColor",
            ' leaves the control's colours, enabled state and logo untouched.
            If ctrl.Tag.ToString.Contains("SinColo") = False Then

                'PARA PONER EN ALGUN PANEL QUE NO QUEREMOS QUE PONGA COLOR, EN EL TAG METERLE "SinColor"
                If TypeOf ctrl Is Panel Or TypeOf ctrl Is GroupBox Then
                    ' Panels and GroupBoxes whose name contains "grub", in any case, take the bar
                    ' colour instead of the level colour.
                    If InStr(LCase(ctrl.Name), "grub") > 0 Then
                        Matrizcolores = Split(FormColors_RGBBarras, Chr(44))
                    Else
                        Matrizcolores = Split(FormColors_RGBPadre, Chr(44))
                    End If

                ElseIf TypeOf ctrl Is TextBox Or TypeOf ctrl Is ComboBox Or TypeOf ctrl Is ProgressBar Or TypeOf ctrl Is MaskedTextBox Or TypeOf ctrl Is NumericUpDown Then
                    Matrizcolores = Split(FormColors_RGBTextBoxReadOnly, Chr(44))
                ElseIf TypeOf ctrl Is ListBox Then
                    Matrizcolores = Split(FormColors_RGBFondoLista, Chr(44))
                ElseIf TypeOf ctrl Is Label Or TypeOf ctrl Is CheckBox Or TypeOf ctrl Is RadioButton Or TypeOf ctrl Is TrackBar Then
                    Matrizcolores = Split(FormColors_RGBLabels, Chr(44))

                ElseIf TypeOf ctrl Is Button Then
                    If ctrl.Name = "BotonZoom1" Then
                        Matrizcolores = Split(FormColors_RGBZoom1, Chr(44))
                    ElseIf ctrl.Name = "BotonZoom2" Then
                        Matrizcolores = Split(FormColors_RGBZoom2, Chr(44))
                    ElseIf ctrl.Name = "BotonZoom3" Then
                        Matrizcolores = Split(FormColors_RGBZoom3, Chr(44))
                    ElseIf ctrl.Name = "BotonZoom4" Then
                        Matrizcolores = Split(FormColors_RGBZoom4, Chr(44))
                    Else
                        Matrizcolores = Split(FormColors_RGBFondoBoton, Chr(44))
                    End If
                    ' Every button is re-enabled first, so the database list alone decides its
                    ' state and the designer's Enabled value is overridden.
                    ctrl.Enabled = True
                    If Cadena_date_time_pickers.Contains(ctrl.Name) Then
                        ctrl.Enabled = False
                    End If
                End If

                ' DateTimePickers are only ever disabled here. One already disabled in the
                ' designer stays disabled.
                If TypeOf ctrl Is DateTimePicker Then
                    If Cadena_date_time_pickers.Contains(ctrl.Name) Then
                        ctrl.Enabled = False
                    End If
                End If


                ' Labels get only a foreground colour; their background keeps what the designer
                ' set.
                If TypeOf ctrl Is Label Then
                    ctrl.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))

                ElseIf TypeOf ctrl Is CheckBox Or TypeOf ctrl Is RadioButton Or TypeOf ctrl Is TrackBar Then
                    ctrl.BackColor = Color.Transparent
                    ctrl.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                Else
                    'Cuando estamos con el dataGridView no pongo colores label parametrizado es porque no le pongo color
                    If TypeOf ctrl Is DataGridView Then
                        ' Grids ignore the colour picked above and use the three grid colours.
                        ' Selected text is always black.
                        Dim CAMBIAGRID As DataGridView = ctrl
                        Matrizcolores = Split(FormColors_RGBFondoGrid, Chr(44))
                        CAMBIAGRID.BackgroundColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        Matrizcolores = Split(FormColors_RGBCabeceraGrid, Chr(44))
                        CAMBIAGRID.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        Matrizcolores = Split(FormColors_RGBFocoGrid, Chr(44))
                        CAMBIAGRID.DefaultCellStyle.SelectionBackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        CAMBIAGRID.DefaultCellStyle.SelectionForeColor = Color.Black
                    Else
                        ' MonthCalendar uses the text box colour for its body and the bar colour
                        ' for its title.
                        If TypeOf ctrl Is MonthCalendar Then
                            Dim CambiaMonth As MonthCalendar = ctrl
                            Matrizcolores = Split(FormColors_RGBTextBoxReadOnly, Chr(44))
                            CambiaMonth.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            Matrizcolores = Split(FormColors_RGBBarras, Chr(44))
                            CambiaMonth.TitleBackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            'Y poco mas. por lo que he visto en el control solo le tengo que setear estas cabeceras 
                        ElseIf TypeOf ctrl Is PictureBox Then
                            ctrl.BackColor = Color.Transparent

                        Else
                            ctrl.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            If TypeOf ctrl Is Button Then
                                Dim CambiaBoton As Button = ctrl
                                ' The border colour shows only when the button's FlatStyle is
                                ' Flat.
                                CambiaBoton.FlatAppearance.BorderColor = Color.FromArgb(MatrizBordes(0), MatrizBordes(1), MatrizBordes(2))
                                Matrizcolores = Split(FormColors_RGBLetraBoton, Chr(44))
                                CambiaBoton.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            ElseIf TypeOf ctrl Is PictureBox Then
                                ctrl.BackColor = Color.Transparent
                            End If
                        End If
                    End If
                End If
                If TypeOf ctrl Is PictureBox Then
                    ' Only a PictureBox named exactly Pb_Logo is loaded. The file comes from the
                    ' Documentos folder under the program's start-up path, using the name stored
                    ' for EmpresaP id 1.
                    If ctrl.Name = "Pb_Logo" Then
                        Dim pb_logo As PictureBox = ctrl
                        Dim _conBDP As ConexionBD = New ConexionBD(ConAux)
                        Dim readerP As DataTableReader
                        ' Cleared first, so when there is no row or the file does not exist the
                        ' logo stays empty instead of keeping the designer image.
                        pb_logo.Image = Nothing
                        readerP = _conBDP.ConsultaBD_DataTableReader("SELECT logo FROM EmpresaP WHERE id = 1")
                        If readerP.Read Then

                            If IO.File.Exists(Application.StartupPath & "\Documentos\" & readerP("logo")) Then
                                pb_logo.Load(Application.StartupPath & "\Documentos\" & readerP("logo"))
                            End If

                        End If
                    End If
                End If
            End If

            ' Texts are collected for every control while the flag is True, including controls
            ' whose Tag contains "SinColo".
            If restriccionmodificardatos Then
                Colorear_controles_restringir(ctrl)
            End If

            On Error GoTo 0
        Next
        ' The export runs once, after the whole form tree has been walked. It also clears the
        ' flag, so later forms painted by this instance add nothing.
        If restriccionmodificardatos Then
            Incluir_Lista_Restringidos()
        End If
    End Sub

    ''' <summary>
    ''' Funcion recursiva que se llama en una primera fase desde ColorearFormulario y
    ''' puede llamarse a si misma cuando encuentra un Control padre con hijos (los paneles suelen tenerlos,
    ''' tambien los groupbox). El menu Strip donde estan las barras de herramientas no lo tratamos aquí con recursividad.
    ''' </summary>
    ''' <param name="contenedor">Control que llama a la funcion para saber si tiene hijos
    ''' (por ejemplo un panel puede ser padre de un groupbox y este a su vez ser padre de hijos con colores)
    ''' </param>
    ''' <param name="nivel">es el numero de anidacion del bucle que se añade cada vez que se llama a si mismo</param>
    ''' <remarks></remarks>
    Private Sub Colorear_panel(ByRef contenedor As Control, ByVal nivel As Integer)
        Dim childControl As Control
        Dim Matrizcolores(3) As String
        Dim MatrizBordes(3) As String
        Dim FormColorsPadre As String

        MatrizBordes = Split(FormColors_RGBMarcoBoton, Chr(44))
        ' Level 2 is Hijo, 3 is Nieto, and 4 or deeper is BisNieto.
        Select Case nivel ' Optimizar el proceso encuanto a tiempo y recursos
            Case 1  'family 1
                FormColorsPadre = FormColors_RGBPadre
            Case 2 ' family 2
                FormColorsPadre = FormColors_RGBHijo
            Case 3
                FormColorsPadre = FormColors_RGBNieto 'family 3 o nietos 
            Case 4
                FormColorsPadre = FormColors_RGBBisNieto
            Case Else
                FormColorsPadre = FormColors_RGBBisNieto
        End Select
        For Each childControl In contenedor.Controls
            On Error Resume Next
            If childControl.Name <> "MenuStrip1" And childControl.Name <> "StatusStripStd" And childControl.Name <> "ToolStripEstandar" Then
                If childControl.HasChildren Then
                    'Pasamos recursivamente por la poblacion de controles 
                    'y les metemos el color 
                    Colorear_panel(childControl, nivel + 1)
                End If
            End If
            If childControl.Tag.ToString.Contains("SinColo") = False Then

                'PARA PONER EN ALGUN PANEL QUE NO QUEREMOS QUE PONGA COLOR, EN EL TAG METERLE "SinColor"
                If TypeOf childControl Is Panel Or TypeOf childControl Is GroupBox Then
                    If InStr(LCase(childControl.Name), "grub") > 0 Then
                        Matrizcolores = Split(FormColors_RGBBarras, Chr(44))
                    Else
                        Matrizcolores = Split(FormColorsPadre, Chr(44))
                    End If

                ElseIf TypeOf childControl Is TextBox Or TypeOf childControl Is ComboBox Or TypeOf childControl Is ProgressBar Or TypeOf childControl Is MaskedTextBox Or TypeOf childControl Is NumericUpDown Then
                    Matrizcolores = Split(FormColors_RGBTextBoxReadOnly, Chr(44))
                ElseIf TypeOf childControl Is ListBox Then
                    Matrizcolores = Split(FormColors_RGBFondoLista, Chr(44))
                ElseIf TypeOf childControl Is Label Or TypeOf childControl Is CheckBox Or TypeOf childControl Is RadioButton Or TypeOf childControl Is TrackBar Then
                    Matrizcolores = Split(FormColors_RGBLabels, Chr(44))

                ElseIf TypeOf childControl Is Button Then
                    If childControl.Name = "BotonZoom1" Then
                        Matrizcolores = Split(FormColors_RGBZoom1, Chr(44))
                    ElseIf childControl.Name = "BotonZoom2" Then
                        Matrizcolores = Split(FormColors_RGBZoom2, Chr(44))
                    ElseIf childControl.Name = "BotonZoom3" Then
                        Matrizcolores = Split(FormColors_RGBZoom3, Chr(44))
                    ElseIf childControl.Name = "BotonZoom4" Then
                        Matrizcolores = Split(FormColors_RGBZoom4, Chr(44))
                    Else
                        Matrizcolores = Split(FormColors_RGBFondoBoton, Chr(44))
                    End If


                    childControl.Enabled = True
                    If Cadena_date_time_pickers.Contains(childControl.Name) Then
                        childControl.Enabled = False
                    End If
                End If

                If TypeOf childControl Is DateTimePicker Then
                    If Cadena_date_time_pickers.Contains(childControl.Name) Then
                        childControl.Enabled = False
                    End If
                End If


                If TypeOf childControl Is Label Then
                    childControl.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))

                ElseIf TypeOf childControl Is CheckBox Or TypeOf childControl Is RadioButton Or TypeOf childControl Is TrackBar Then
                    childControl.BackColor = Color.Transparent
                    childControl.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                Else
                    'Cuando estamos con el dataGridView no pongo colores label parametrizado es porque no le pongo color
                    If TypeOf childControl Is DataGridView Then
                        Dim CAMBIAGRID As DataGridView = childControl
                        Matrizcolores = Split(FormColors_RGBFondoGrid, Chr(44))
                        CAMBIAGRID.BackgroundColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        Matrizcolores = Split(FormColors_RGBCabeceraGrid, Chr(44))
                        CAMBIAGRID.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        Matrizcolores = Split(FormColors_RGBFocoGrid, Chr(44))
                        CAMBIAGRID.DefaultCellStyle.SelectionBackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                        CAMBIAGRID.DefaultCellStyle.SelectionForeColor = Color.Black
                    Else
                        If TypeOf childControl Is MonthCalendar Then
                            Dim CambiaMonth As MonthCalendar = childControl
                            Matrizcolores = Split(FormColors_RGBTextBoxReadOnly, Chr(44))
                            CambiaMonth.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            Matrizcolores = Split(FormColors_RGBBarras, Chr(44))
                            CambiaMonth.TitleBackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            'Y poco mas. por lo que he visto en el control solo le tengo que setear estas cabeceras 
                        ElseIf TypeOf childControl Is PictureBox Then
                            childControl.BackColor = Color.Transparent

                        Else
                            childControl.BackColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            If TypeOf childControl Is Button Then
                                Dim CambiaBoton As Button = childControl
                                CambiaBoton.FlatAppearance.BorderColor = Color.FromArgb(MatrizBordes(0), MatrizBordes(1), MatrizBordes(2))
                                Matrizcolores = Split(FormColors_RGBLetraBoton, Chr(44))
                                CambiaBoton.ForeColor = Color.FromArgb(Matrizcolores(0), Matrizcolores(1), Matrizcolores(2))
                            End If
                        End If
                    End If
                End If


                If TypeOf childControl Is PictureBox Then
                    If childControl.Name = "Pb_Logo" Then
                        Dim pb_logo As PictureBox = childControl
                        Dim _conBDP As ConexionBD = New ConexionBD(ConAux)
                        Dim readerP As DataTableReader
                        pb_logo.Image = Nothing
                        readerP = _conBDP.ConsultaBD_DataTableReader("SELECT logo FROM EmpresaP WHERE id = 1")
                        If readerP.Read Then

                            If IO.File.Exists(Application.StartupPath & "\Documentos\" & readerP("logo")) Then
                                pb_logo.Load(Application.StartupPath & "\Documentos\" & readerP("logo"))
                            End If

                        End If
                    End If
                End If
            End If


            If restriccionmodificardatos Then Colorear_controles_restringir(childControl)

            On Error GoTo 0
        Next
    End Sub


    ''' <summary>
    ''' Esta función aumenta el indicecol de la tabla, que es el color seleccionado
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AumentarIndicecol()
        'indicecol contacta con la base de datos por eso lo llamamos una vez entro en el formulario

        Dim consultaSQL As String
        Dim ComandoMySQL As New OleDb.OleDbCommand
        Dim Reader As DataTableReader = Nothing
        Dim resultadoconsulta As Integer = 1
        ' The installation's current index, including the data-source default from
        ' ObtenerIndicecol.
        Dim contador As Integer = ObtenerIndicecol()
        Dim retornonumrecord As Integer
        Try
            ' The first row of Contador gives the upper bound of the cycle.
            consultaSQL = "SELECT Indicecol FROM Contador"
            Dim adaptadorSQL As New OleDb.OleDbDataAdapter(consultaSQL, ConAux)
            Dim tabla As New DataTable
            adaptadorSQL.Fill(tabla)
            Reader = tabla.CreateDataReader
            If Reader.Read Then

                resultadoconsulta = Reader.GetValue(0)
            End If

            ' Wraps the index back to the start. With an upper bound of 4, index 4 is written as 1
            ' and index 2 is written as 3.
            If contador >= resultadoconsulta Then
                contador = 0
            End If
            ' incremento ya el color

            consultaSQL = "update Contador set indicecol = " & contador + 1 & " where disco = '" & Discoaux & Procaux & "'"
            ' Only the row for this disco is updated. A failure in any step is swallowed and
            ' leaves the index unchanged.
            ComandoMySQL = New OleDb.OleDbCommand(consultaSQL, ConAux)
            'conaux es el connection
            retornonumrecord = ComandoMySQL.ExecuteNonQuery

        Catch ex As Exception

        End Try
        If ComandoMySQL IsNot Nothing Then ComandoMySQL.Dispose()
        If Reader IsNot Nothing Then Reader.Close()

    End Sub

    Private Sub Colorear_controles_restringir(ByVal ctrl0 As Control)
        ' These named controls are never exported; the empty Then branch is how they are skipped.
        If ctrl0.Name = "TextBox_matriculaColegiado" Or ctrl0.Name = "DateTimePickerAlta" Or ctrl0.Name = "DateTimePickerBaja" Or ctrl0.Name = "Plan_T" Or ctrl0.Name = "ControlExcluido5" Or ctrl0.Name = "ControlExcluido6" Or ctrl0.Name = "ControlExcluido7" Or ctrl0.Name = "ControlExcluido8" Or ctrl0.Name = "ControlExcluido9" Or ctrl0.Name = "ControlExcluido10" Or ctrl0.Name = "ControlExcluido11" Then
        Else
            ' For grids, the column header texts are collected instead of the grid's Text.
            If TypeOf ctrl0 Is DataGridView Then
                Dim Grid_auxi As DataGridView
                Grid_auxi = New DataGridView
                Grid_auxi = ctrl0
                For Each ColumnaCabecera As DataGridViewColumn In Grid_auxi.Columns
                    If ColumnaCabecera.HeaderText.Length > 0 Then
                        Busca_cadena_a_mirar(ColumnaCabecera.HeaderText)
                    End If
                Next

            Else
                ' Empty texts are skipped here, and Busca_cadena_a_mirar also drops one-character
                ' texts.
                If ctrl0.Text.Length > 0 Then Busca_cadena_a_mirar(ctrl0.Text)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Keeps a text only if it has at least two characters and, once lowercased, contains a letter
    ''' a to z, ç or ñ. For example, "1.500" and "%" are dropped, while "Total" and "Nº" are kept.
    ''' Accented vowels alone do not count, and duplicates are not filtered here.
    ''' </summary>
    Private Sub Busca_cadena_a_mirar(ByVal Cadena_a_mirar As String)

        If Cadena_a_mirar.Length > 1 Then
            Dim Buscamos_solo_letras As System.Text.RegularExpressions.Regex
            Buscamos_solo_letras = New System.Text.RegularExpressions.Regex("[abcçdefghijklmnñopqrstuvwxyz]")
            Dim Buscaletras As System.Text.RegularExpressions.MatchCollection
            Buscaletras = Buscamos_solo_letras.Matches(LCase(Cadena_a_mirar))
            If Buscaletras.Count > 0 Then
                listadelabels.Add(Cadena_a_mirar)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Funcion privada que mete en la tabla de exportacion los textos de los controles
    ''' que todavia no estan en ella
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Incluir_Lista_Restringidos()
        ' Any failing statement is skipped and the loop goes on, so one bad text does not stop the
        ' rest.
        On Error Resume Next
        ' This local shadows the field of the same name.
        Dim cont As Long = 1
        Dim ConsultaBD As ConexionBD = New ConexionBD(ConAux)
        Dim Reader As DataTableReader = ConsultaBD.ConsultaBD_DataTableReader("SELECT max(codpla) AS codpla FROM export")

        If Reader.Read Then
            cont = IIf(IsDBNull(Reader("codpla")), 0, Reader("codpla")) + 1
        End If
        Reader.Close()


        Dim Cadena_amirar As String
        ' Each newly inserted text takes the current cont and then increments it, so the new texts
        ' of one pass get consecutive codes in list order.
        For Each Cadena_amirar In listadelabels
            If Cadena_amirar.Length > 1 Then

                ' Truncated before the quotes are doubled, so the stored text is at most 255
                ' characters; each doubled quote is read back by SQL as one.
                If Cadena_amirar.Length > 255 Then Cadena_amirar = Cadena_amirar.Substring(0, 255)
                If Cadena_amirar.Contains("'") Then Cadena_amirar = Cadena_amirar.Replace("'", "''")
                ' Semicolons become dots in both the lookup and the insert, so a text stored
                ' earlier is found again on the next pass.
                Reader = ConsultaBD.ConsultaBD_DataTableReader("select * from export where label = '" & Replace(Cadena_amirar, ";", ".") & "';")

                ' Only texts not already present in export are inserted.
                If Reader.Read = False Then
                    Reader.Close()
                    ConsultaBD.GrabacionBD("Insert into export(codpla,label) VALUES ('" & cont & "','" & Replace(Cadena_amirar, ";", ".") & "');")
                    cont += 1
                End If
            End If
        Next

        restriccionmodificardatos = False


        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Funcion privada que nos comprueba si el formulario llamador ya esta registrado en la tabla copiago;
    ''' si no lo esta, lo registra.
    ''' </summary>
    ''' <returns>Devolvemos TRUE si el formulario no estaba registrado, y por tanto se permite incluir nuevos Literales</returns>
    ''' <remarks></remarks>
    Private Function CompruebaSesion() As Boolean
        ' Returns True only when no copiago row holds this caller name, and in that case inserts
        ' one. Every later instance for the same caller therefore returns False and collects no
        ' texts.
        Dim retorno As Boolean = True

        Dim Conbd As New ConexionBD(ConAux)
        Dim LeerComprueba As DataTableReader = Conbd.ConsultaBD_DataTableReader("SELECT * from copiago where COMPRADO = '" & FormularioLlama & "'")


        If LeerComprueba.Read Then
            retorno = False
        Else
            Conbd.GrabacionBD("INSERT into copiago(Comprado) values('" & FormularioLlama & "')")
        End If
        LeerComprueba.Close()

        Return retorno
    End Function
End Class
