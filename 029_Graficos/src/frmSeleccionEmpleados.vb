Imports Reporting

Public Class frmSeleccionEmpleados
    ' Variables que me sirven para redimensionar----------------------------------------------------------------------------
    Dim FORMULARIO_ANCHO As Double
    ''' <summary>
    ''' Together with the width field above, this holds the last size the controls were scaled to,
    ''' which is the reference Resizer scales from on the next resize.
    ''' </summary>
    Dim FORMULARIO_ALTO As Double
    ' ----------------------------------------------------------------------------------------------------------------------


    Dim conn As Utilidades.ConexionBD
    ''' <summary>
    ''' Stays 0 unless CargarDatosIniciales finds a row, and also becomes 0 when that column is
    ''' DBNull.
    ''' </summary>
    Dim nivel_empleadosEnc As Integer = 0
    Dim Param_MigraTorretra As String
    Dim mostrartrabajando As Boolean
    ''' <summary>
    ''' Reassigned to a fresh panel for every employee row, so after loading it refers only to the
    ''' last panel built. Clicks are wired per panel with AddHandler, not through this field.
    ''' </summary>
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Set only by a panel click, so callers should read it only when the dialog returned Yes.
    ''' </summary>
    Public SelectedEmployee As Empleado
    Public todos As Boolean = False
    Public Sub New()

        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' VerTodos decides whether the "all employees" button is shown. The parameterless constructor
    ''' leaves its designer visibility.
    ''' </summary>
    Public Sub New(ByVal VerTodos As Boolean)

        lanzarPrincipal()

        cmdTodos.Visible = VerTodos

    End Sub

    Sub lanzarPrincipal()
        ' Controls must exist before they are coloured, scaled and translated. After scaling, the
        ' form's real size is stored as the resize baseline.
        Me.InitializeComponent()
        'Colorear formulario---------------------------------------------------------------------------------
        'Iniciamos y configuramos el colorear, cargando la imagen del formulario
        Coloring = New Utilidades.Colorear(PrimaryConnection, SettingText1, SettingText2, Reflection.Assembly.GetExecutingAssembly.GetName.Name & modNombreFormularios & Me.GetType.ToString)
        'Ejecutamos el coloreado de los controles del formulario
        Coloring.ColorearFormulario(Me)
        '----------------------------------------------------------------------------------------------------

        '---------------------------------------------------------------------------------------------------
        Resizer.ObtenerDimensiones(FORMULARIO_ANCHO, FORMULARIO_ALTO)
        '---------------------------------------------------------------------------------------------------

        Resizer.CambiarTamaño(Me, Me.Width, Me.Height, FORMULARIO_ANCHO, FORMULARIO_ALTO, REDIM_FUENTES)
        '---------------------------------------------------------------------------------------------------
        FORMULARIO_ANCHO = Me.Width
        FORMULARIO_ALTO = Me.Height

        ' Todos los datos en Idiomas del formulario
        TraducirControles()

        SecondaryColor = Coloring.Obtenercolorletra
        ' Read from the exit button after ColorearFormulario has run, so it picks up the applied
        ' colour rather than the designer's.
        PrimaryColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub TraducirControles()
        ' Translation only runs when the language setting is not the ESP value.
        If SettingText3 <> CStr(modIdioma.ESP) Then
            Language = New Utilidades.Idiomas()
            Language.TraducirFormulario(PrimaryConnection, Me)
        End If
    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Cancel separates leaving the dialog from choosing one employee (Yes) or all of them
        ' (No).
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub



    Private Sub frmSeleccionEmpleados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Abrir la bd
        conn = New Utilidades.ConexionBD(PrimaryConnection)
        ' The connection must exist before PantallaInicial, because all three loaders query
        ' through conn.
        PantallaInicial()


    End Sub
    Public Sub PantallaInicial()
        CargarDatosIniciales()
        CargarDatosMigracion()
        CargarFormulario()

    End Sub
    Sub CargarDatosIniciales()  'Procedimiento de carga de datos realizada desde la propia BD

        Dim dr As DataTableReader
        ' Only the first row is used. With no row, nivel_empleadosEnc keeps its previous value.
        dr = conn.ConsultaBD_DataTableReader(cGvars.ConsultaConfCB.select_empleado_file)
        If dr.Read Then
            nivel_empleadosEnc = IIf(IsDBNull(dr.Item(cGvars.ConsultaConfCB.UNIDAD_CONFIGURACION)), 0, dr.Item(cGvars.ConsultaConfCB.UNIDAD_CONFIGURACION))
        End If
    End Sub
    ''' <summary>
    ''' Método que carga los datos de configuración migración en la empresa 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CargarDatosMigracion()
        ' Both values are reset first, so a missing row or an unmatched description leaves them ""
        ' and False.
        Param_MigraTorretra = ""
        mostrartrabajando = False
        Dim dr As DataTableReader
        dr = conn.ConsultaBD_DataTableReader(cGvars.Cte_GestionGarbelia.select_Datos_Migracion)
        If dr.Read Then
            ' The DBNull case is handled on its own, before any string comparison on the column.
            If IsDBNull(dr.Item(cGvars.Cte_GestionGarbelia.Descripcion)) Then
                'Siempre que sea la primera vez, mostrar cargador y que salga siempre actualizado
                mostrartrabajando = True
                Param_MigraTorretra = ""
            Else
                ' These are separate checks, not ElseIf. Param_MigraTorretra takes Campo_valor2
                ' only for the last-year and last-two-years values.
                If (dr.Item(cGvars.Cte_GestionGarbelia.Descripcion) = "") Then
                    'Si es la primera vez, mostrar cargador y que salga siempre actualizado
                    mostrartrabajando = True
                    Param_MigraTorretra = ""
                End If

                ' For example, a description equal to ultimos_2a sets the loader flag and copies
                ' Campo_valor2. Any other non-empty description keeps the reset defaults.
                If (dr.Item(cGvars.Cte_GestionGarbelia.Descripcion) = cGvars.TorretraMigraPresentacion.ultimos_2a) Then
                    'Si coge los últimos 2 años mostrará el cargador
                    mostrartrabajando = True
                    Param_MigraTorretra = dr.Item(cGvars.Cte_GestionGarbelia.Campo_valor2)
                End If
                If (dr.Item(cGvars.Cte_GestionGarbelia.Descripcion) = cGvars.TorretraMigraPresentacion.ultimos_1a) Then
                    'Si coge el último año mostrará el cargador
                    mostrartrabajando = True
                    Param_MigraTorretra = dr.Item(cGvars.Cte_GestionGarbelia.Campo_valor2)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the regional settings form without waiting, passing the same connection, settings and
    ''' Resizer.
    ''' </summary>
    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click

        Dim prStart As New ConfRegional.frm_Principal(PrimaryConnection, SettingText1, SettingText2, Resizer, SettingText3)
        prStart.Show()
    End Sub

    Private Sub CargarFormulario()
        ' nClick counts every row, coloured or not. Starting at 1000 (1000 Mod 4 = 0), rows
        ' without a colour get Zoom4, Zoom3, Zoom2 and Zoom1 in turn by row position.
        Dim nClick As Integer = 1000

        Dim colBotones As New Collections.Generic.List(Of Object)
        Dim emp As Empleado
        Dim dr As DataTableReader
        dr = conn.ConsultaBD_DataTableReader(ConsultaModificacion.select_empleados)

        While dr.Read
            objPanel_Empleado = New PanelTactil.ObjetoPanel

            ' IsDBNull returns False, which equals 0, so this branch runs for non-null values. An
            ' image is loaded only when the name is non-empty and the file exists under the
            ' startup path plus PathImages.
            If IsDBNull(dr.Item(ConsultaModificacion.ImagenFile)) = 0 Then

                If dr.Item(ConsultaModificacion.ImagenFile).ToString.Length > 0 Then
                    If IO.File.Exists(Application.StartupPath & cGvars.PathImages & dr.Item(ConsultaModificacion.ImagenFile)) Then
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & cGvars.PathImages & dr.Item(ConsultaModificacion.ImagenFile))
                    End If
                End If
            End If

            If dr.Item(ConsultaModificacion.Empleados_Color).ToString.Length > 0 Then
                ' The stored integer is read as ARGB and its alpha is forced to 255. A stored
                ' value with alpha 0 therefore still shows as an opaque colour.
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(dr.Item(ConsultaModificacion.Empleados_Color)))
            Else
                objPanel_Empleado.ColorBoton = AsignaColor(nClick Mod 4)

            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.TopLeft
            objPanel_Empleado.ColorLetraLabel = lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
            objPanel_Empleado.FuenteTextoBoton = New Font(cGlobal.frmDefault_fontName, 18, FontStyle.Regular)
            objPanel_Empleado.TextoLabel = dr.Item(ConsultaModificacion.Empleado_Nombre) & cGvars.espacio & dr.Item(ConsultaModificacion.Empleado_Apellido)
            objPanel_Empleado.Anchor = AnchorStyles.Bottom
            ' Every field is passed as a string, so DBNull columns become empty strings.
            emp = New Empleado(dr.Item(ConsultaModificacion.Empleado_ID).ToString,
                               dr.Item(ConsultaModificacion.Empleado_Nombre).ToString,
                               dr.Item(ConsultaModificacion.Empleado_Apellido).ToString,
                               dr.Item(ConsultaModificacion.ImagenFile).ToString,
                               dr.Item(ConsultaModificacion.Empleados_Password).ToString,
                               dr.Item(cGvars.TorretraCamposConexion.Empresa).ToString,
                               dr.Item(ConsultaModificacion.Empleados_Color).ToString)


            objPanel_Empleado.Valor = emp
            AddHandler objPanel_Empleado.ClickBoton, AddressOf OnClickPanelEmpleado
            colBotones.Add(objPanel_Empleado)
            nClick = nClick + 1
        End While
        ' The panels are handed to panelEmpleados in one list, only after all rows have been read.
        panelEmpleados.MostrarLista(colBotones)

    End Sub

    ''' <summary>
    ''' Returns the default empty Color for values outside 0–3. CargarFormulario only passes
    ''' non-negative Mod 4 results, so that case does not arise there.
    ''' </summary>
    Private Function AsignaColor(nColor As Object) As Color
        Dim Color As Color

        Select Case nColor
            Case 0
                Color = Coloring.ObtenercolorZoom4
            Case 1
                Color = Coloring.ObtenercolorZoom3
            Case 2
                Color = Coloring.ObtenercolorZoom2
            Case 3
                Color = Coloring.ObtenercolorZoom1
        End Select

        Return Color
    End Function
    ''' <summary>
    ''' e carries the clicked panel, whose Valor is the Empleado attached in CargarFormulario.
    ''' </summary>
    Private Sub OnClickPanelEmpleado(sender As Object, e As Object)
        Dim objPanel As New PanelTactil.ObjetoPanel
        objPanel = e
        SelectedEmployee = objPanel.Valor
        todos = False
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub


    Private Sub cmdTodos_Click(sender As Object, e As EventArgs) Handles cmdTodos.Click
        todos = True
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

#Region " PROGRAMACIÓN DEL REDIMENSIONADO "

    ''' <summary>
    ''' Guards against re-entry, since setting Width and Height inside the handlers raises Resize
    ''' again. It is also True during a user drag, so interim Resize events are ignored.
    ''' </summary>
    Private redimensionando As Boolean
    Private Sub frmSeleccionEmpleados_ResizeBegin(sender As Object, e As EventArgs) Handles MyBase.ResizeBegin
        redimensionando = True
        FORMULARIO_ANCHO = Me.Width
        FORMULARIO_ALTO = Me.Height
    End Sub

    ''' <summary>
    ''' Restores the pre-drag size, then lets Resizer scale from it to the dragged size. For
    ''' example, a baseline of 800x600 dragged to 1000x750 is reset to 800x600 and then scaled to
    ''' 1000x750 once. The result becomes the new baseline.
    ''' </summary>
    Private Sub frmSeleccionEmpleados_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Dim ANCHO_ACTUAL As Double = Me.Width
        Dim ALTO_ACTUAL As Double = Me.Height
        Me.Width = FORMULARIO_ANCHO
        Me.Height = FORMULARIO_ALTO
        Resizer.CambiarTamaño(Me, FORMULARIO_ANCHO, FORMULARIO_ALTO, ANCHO_ACTUAL, ALTO_ACTUAL, REDIM_FUENTES)

        FORMULARIO_ANCHO = Me.Width
        FORMULARIO_ALTO = Me.Height
        redimensionando = False
    End Sub

    Private Sub frmSeleccionEmpleados_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Handles resizes that do not go through a drag, and only in the Normal window state, so
        ' minimising or maximising does not rescale.
        If Me.WindowState = FormWindowState.Normal AndAlso Not redimensionando Then
            redimensionando = True
            Dim ANCHO_ACTUAL As Double = Me.Width
            Dim ALTO_ACTUAL As Double = Me.Height
            Me.Width = FORMULARIO_ANCHO
            Me.Height = FORMULARIO_ALTO
            Resizer.CambiarTamaño(Me, FORMULARIO_ANCHO, FORMULARIO_ALTO, ANCHO_ACTUAL, ALTO_ACTUAL, REDIM_FUENTES)

            FORMULARIO_ANCHO = Me.Width
            FORMULARIO_ALTO = Me.Height
            redimensionando = False
        End If

    End Sub
#End Region


End Class
