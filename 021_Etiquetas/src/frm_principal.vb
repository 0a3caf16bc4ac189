' Implements the main label window: it lists the stored labels in a grid, deletes them after a
' confirmation, and opens the label designer, the ticket designer or the print form as modal
' dialogs. Both constructors set the connection, folders and sizing helper before lanzarPrincipal
' builds the controls, so that order must be kept. After every dialog or grid action,
' cargargridetiquetas reloads the grid from the Etiquetas table. A timer shrinks the clicked menu
' button step by step and then shows the option panel next to it, with MovBoton and
' MovBotonAnterior tracking which button is moving.
Imports System.Data.OleDb
Imports System.IO
Imports StringPool
Imports Utilidades
Public Class frm_principal
    Dim _Conexion As OleDbConnection
    Dim _ConexInformes As OleDbConnection
    Dim _BD As String
    Dim IdiomaRef As Utilidades.Idiomas
    Dim cambiaTamaño As Utilidades.Redimensionar
    Dim formColors As Utilidades.Colorear
    Dim varini As New Utilidades.VariablesIniciales
    Dim carpeta_Disco As String
    Dim carpeta_Procesador As String
    Dim tam_Ancho As Double
    Dim tam_Alto As Double
    Dim dataRuta As String
    Dim idiomaTraduccion As String
    Dim carpeta_Modelo As Long
    ''' <summary>
    ''' Code of the label chosen in the grid; both codes are reset to 0 after each grid action and
    ''' after cmdVer closes.
    ''' </summary>
    Public codigolista As Integer
    Public codigolista1 As Integer
    Dim titulo As String = EncodedStrings.ReadEncodedString(1306)
    Dim esCydaza As Boolean = False
    Dim permitemodificar As Boolean = True
    Dim controlNuevo As Boolean = True
    Dim LabelDatabase As Utilidades.ConexionBD
    Private Shared _Instance As frm_principal
    ''' <summary>
    ''' Returns the single shared form and builds it only on the first call; later calls just bring
    ''' the existing form forward and ignore their arguments. Button3 clears the stored instance so
    ''' that the next call builds a fresh form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_principal
        Get
            If _Instance Is Nothing Then
                _Instance = New frm_principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _Instance.Activate()
            End If
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' Must run after cambiaTamaño and _Conexion are set, because it reads colours through the
    ''' connection and resizes with the helper. permitemodificar is False only while
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub lanzarPrincipal()
        permitemodificar = False
        InitializeComponent()
        formColors = New Colorear(_Conexion, carpeta_Disco, carpeta_Procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + EncodedStrings.ReadEncodedString(472) + Me.GetType.ToString)
        permitemodificar = True
        formColors.ColorearFormulario(Me)
        cambiaTamaño.ObtenerDimensiones(tam_Ancho, tam_Alto)
        ' Scales the form from its design size to the stored dimensions, then records the
        ' resulting size back into tam_Ancho and tam_Alto.
        cambiaTamaño.CambiarTamaño(Me, Me.Width, Me.Height, tam_Ancho, tam_Alto, True) 'modificar al nuevo tamaño
        tam_Ancho = Me.Width
        tam_Alto = Me.Height
        controlNuevo = formColors.ObtenerRestriccionModificar(Me.Name)
    End Sub

    ''' <summary>
    ''' Translation runs only after lanzarPrincipal has created the controls, and it is skipped when
    ''' idiomaTraduccion equals the default language code.
    ''' </summary>
    Private Sub Traduccion()
        If idiomaTraduccion <> EncodedStrings.ReadEncodedString(475) Then
            permitemodificar = False
            IdiomaRef = New Idiomas()
            IdiomaRef.TraducirFormulario(_Conexion, Me)
            permitemodificar = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the reports connection from the application's startup folder; it is created here but
    ''' not opened.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim CadenaInformes As String
        CadenaInformes = EncodedStrings.ReadEncodedString(496) + Application.StartupPath + EncodedStrings.ReadEncodedString(589)
        _ConexInformes = New OleDbConnection(CadenaInformes)
    End Sub

    ''' <summary>
    ''' Takes the data source file name and keeps the text before the first separator, then
    ''' uppercases it. If the lowercased connection string contains either of two markers, the
    ''' connection's Database property is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim database As String = ""
        Dim filename = Path.GetFileName(_Conexion.DataSource)
        Dim ficherobd() = Split(filename, EncodedStrings.ReadEncodedString(620))
        database = ficherobd(0)
        If (LCase(_Conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(623)) Or LCase(_Conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(632))) Then
            database = _Conexion.Database
        End If
        Return UCase(database)
    End Function

    ''' <summary>
    ''' Constructor for callers that already hold a connection and sizing helper. _Conexion must be
    ''' assigned before obtenerNombreBD runs, and cambiaTamaño before lanzarPrincipal.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        _Conexion = conexion
        LabelDatabase = New ConexionBD(_Conexion)
        carpeta_Disco = disco
        carpeta_Procesador = proc
        cambiaTamaño = tamaño
        idiomaTraduccion = idiomaTrad
        dataRuta = carpeta_Disco + carpeta_Procesador

        AbroConexionInformes()
        _BD = obtenerNombreBD()
        lanzarPrincipal()
        Traduccion()
        carpeta_Modelo = -1
        ' The same connection-string markers used in obtenerNombreBD switch the form to the
        ' alternate mode and replace the title.
        If (LCase(LabelDatabase._conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(623)) Or LCase(LabelDatabase._conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(632))) Then
            esCydaza = True
            titulo = EncodedStrings.ReadEncodedString(1327)
        End If

    End Sub
    ''' <summary>
    ''' Standalone constructor: it reads the disk and processor folders itself, opens its own
    ''' connection, and creates its own Redimensionar before building the controls.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(carpeta_Disco, carpeta_Procesador)
        dataRuta = carpeta_Disco + carpeta_Procesador
        AbroConexionInformes()
        LabelDatabase = ConexionBD.AbrirConexion()
        _Conexion = LabelDatabase._conexion
        _BD = obtenerNombreBD()
        cambiaTamaño = New Utilidades.Redimensionar(_Conexion, carpeta_Disco, carpeta_Procesador)
        lanzarPrincipal()
        Traduccion()
        If (LCase(LabelDatabase._conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(623)) Or LCase(LabelDatabase._conexion.ConnectionString).Contains(EncodedStrings.ReadEncodedString(632))) Then
            esCydaza = True
            titulo = EncodedStrings.ReadEncodedString(1327)
        End If

    End Sub

    ''' <summary>
    ''' Both ByRef outputs are cleared first, so they stay empty if the query returns no row. Only
    ''' the first row's two columns are used.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim Cadena As String
        Cadena = EncodedStrings.ReadEncodedString(496) + Application.StartupPath + EncodedStrings.ReadEncodedString(589)
        Dim oConn As New OleDbConnection(Cadena)
        ' Open is outside the Try, so a failed open propagates without reaching Close; once open,
        ' the Finally closes the connection even if the query throws.
        oConn.Open()
        Try
            ' Abrimos la conexión con la base de datos
            Dim AccesoDat As New ConexionBD(oConn) 'creamos una instancia la clase con la que accedemos a los datos
            Dim ds As OleDbDataReader
            ds = AccesoDat.ConsultaBD(EncodedStrings.ReadEncodedString(647))
            If ds.Read() Then
                disco = ds.Item(EncodedStrings.ReadEncodedString(708))
                procesador = ds.Item(EncodedStrings.ReadEncodedString(719))
            End If
        Finally
            oConn.Close()
        End Try
    End Sub
#Region "procedimientossobreelformulario"

    Private Sub frm_principal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stores the full width of the design button, which is the reference for the shrink and
        ' grow animation in tmrMovBoton_Tick.
        tamañoBoton = bt_diseno.Width
        frOpcion.Top = bt_diseno.Top
        pantallainicial()
        cargargridetiquetas()
        fr_horizontal.BackColor = formColors.ObtenerColor_Barras
    End Sub

    ''' <summary>
    ''' Levels 0 to 3 all give the child colour; any other value returns the default, empty Color.
    ''' </summary>
    Private Function Obtener_ColorNivel(ByVal nivel As Object) As Color
        Dim salida As Color
        Select Case nivel
            Case 0
                salida = formColors.ObtenercolorHijo
            Case 1
                salida = formColors.ObtenercolorHijo
            Case 2
                salida = formColors.ObtenercolorHijo
            Case 3
                salida = formColors.ObtenercolorHijo
        End Select
        Return salida
    End Function

#End Region
#Region "procedimientossobreelformularioFuncionales"
    Sub pantallainicial()
        frOpcion.Top = bt_diseno.Top
    End Sub

    Sub cargargridetiquetas()
        ' Rows are removed one at a time until the grid is empty, so each reload starts from
        ' scratch.
        While grid_etiquetas.Rows.Count > 0
            grid_etiquetas.Rows.RemoveAt(0)
        End While
        Dim sql As String
        Dim tipo_accionincorrecta As String
        Dim nombre As String
        Dim codigo As Integer
        Dim varFecha As Date
        Dim id_row_nuevo As Integer
        'CARGA LOS GRID1
        sql = "select * from Etiquetas"
        Dim dato As OleDbDataReader = LabelDatabase.ConsultaBD(sql)
        While (dato.Read())
            codigo = dato.Item("Codigo")
            nombre = dato.Item("Nombre")
            varFecha = dato.Item("Fecha")
            varFecha = varFecha.Date

            ' The row count is read before Rows.Add, so it equals the index of the row about to be
            ' added; for example, with 3 rows the new row is index 3.
            id_row_nuevo = grid_etiquetas.RowCount

            ' A null TipoEtiqueta becomes an empty string, which keeps the default type name; only
            ' the value "1" picks the other name.
            tipo_accionincorrecta = IIf(IsDBNull(dato.Item("TipoEtiqueta")), "", dato.Item("TipoEtiqueta"))
            Dim tipnombre As String = EncodedStrings.ReadEncodedString(24207)
            If tipo_accionincorrecta.Length > 0 Then
                If tipo_accionincorrecta = "1" Then
                    tipnombre = EncodedStrings.ReadEncodedString(24227)
                End If
            End If
            Dim id_row = grid_etiquetas.Rows.Add()
            grid_etiquetas.Rows.Item(id_row_nuevo).Cells(0).Value = codigo
            grid_etiquetas.Rows.Item(id_row_nuevo).Cells(1).Value = nombre
            grid_etiquetas.Rows.Item(id_row_nuevo).Cells(2).Value = tipnombre
            ' Dates are cut to midnight and shown as day/month/year, so any time of day stored in
            ' Fecha is dropped.
            grid_etiquetas.Rows.Item(id_row_nuevo).Cells(3).Value = varFecha.ToString("dd/MM/yyyy")
        End While
        dato.Close()
    End Sub


    Private Sub grid_etiquetas_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_etiquetas.CellContentClick

        Dim tipo_accion As String = EncodedStrings.ReadEncodedString(11964)
        ' A RowIndex of -1 is the header row and is ignored.
        If e.RowIndex > -1 Then
            If e.ColumnIndex = grid_etiquetas.Columns("Eliminar").Index Then
                fila_seleccionada = grid_etiquetas.CurrentRow.Index
                codigolista = grid_etiquetas.Rows(fila_seleccionada).Cells(0).Value.ToString
                Dim resp As Integer = MsgBox(EncodedStrings.ReadEncodedString(24238) & grid_etiquetas.Rows(fila_seleccionada).Cells(1).Value.ToString + EncodedStrings.ReadEncodedString(24319), MsgBoxStyle.YesNo)
                If resp = vbYes Then
                    ' Deletion happens only after the user answers Yes; the condition is built by
                    ' appending the selected code to a fixed clause.
                    LabelDatabase.Delete_BD_Local("Etiquetas", "", False, EncodedStrings.ReadEncodedString(13540) & codigolista)
                    pantallainicial()
                End If
            ElseIf e.ColumnIndex = grid_etiquetas.Columns("VerDiseno").Index Then
                MostarDiseño = True

                fila_seleccionada = grid_etiquetas.CurrentRow.Index
                codigolista = grid_etiquetas.Rows(fila_seleccionada).Cells(0).Value.ToString
                codigolista1 = grid_etiquetas.Rows(fila_seleccionada).Cells(0).Value.ToString
                Dim DataReader As OleDbDataReader = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(12118) & codigolista)
                ' If the query returns no row, tipo_accion keeps its initial value, which matches
                ' the ElseIf test, so the ticket designer opens.
                If DataReader.Read() Then
                    tipo_accion = DataReader.Item(EncodedStrings.ReadEncodedString(24322))
                End If
                If tipo_accion = "1" Then
                    ' Type "1" opens the standard label designer with codigolista1; the ticket
                    ' designer gets codigolista. Both hold the same selected code here.
                    Dim miform As frm_disenoetiquetas = frm_disenoetiquetas.Instance(_Conexion, carpeta_Disco, carpeta_Procesador, cambiaTamaño, idiomaTraduccion, codigolista1)
                    If miform.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        pantallainicial()
                    End If

                ElseIf tipo_accion = EncodedStrings.ReadEncodedString(11964) Then
                    Dim miform As frm_diseno_etiquetas_ticket = frm_diseno_etiquetas_ticket.Instance(_Conexion, carpeta_Disco, carpeta_Procesador, cambiaTamaño, idiomaTraduccion, codigolista)
                    If miform.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        pantallainicial()
                    End If
                End If

            End If
        End If
        ' The grid is reloaded on every cell click, whatever the column, and both selected codes
        ' go back to 0 afterwards.
        cargargridetiquetas()

        codigolista = 0
        codigolista1 = 0
    End Sub
#End Region
    Dim tamañoBoton As Integer
    Dim fila_seleccionada As Integer
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        MostarDiseño = False
        ' Clearing the shared instance before closing lets Instance build a new form the next time
        ' it is requested.
        _Instance = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the button that is already moving or shrunk does nothing, because its name matches
    ''' MovBoton. Clicking a different button makes the old one grow back while the new one shrinks.
    ''' </summary>
    Private Sub bt_diseno_Click(sender As System.Object, e_aux As System.EventArgs) Handles bt_diseno.Click
        MostarDiseño = False
        If (MovBoton Is Nothing) Then
            frOpcion.Visible = False
            MovBoton = sender
            tmrMovBoton.Enabled = True
        ElseIf (sender.Name <> MovBoton.Name) Then
            frOpcion.Visible = False
            MovBotonAnterior = MovBoton
            MovBoton = sender
            tmrMovBoton.Enabled = True
        End If
    End Sub

    Dim MovBoton As Button = Nothing
    Dim MovBotonAnterior As Button = Nothing
    Dim MostarDiseño As Boolean = False
    Private Sub tmrMovBoton_Tick(ByVal sender As System.Object, _
                                 ByVal e_aux As System.EventArgs) Handles tmrMovBoton.Tick
        ' Each tick narrows the current button by 10 pixels. With no previous button, it stops at
        ' half of tamañoBoton; for example, a width of 200 reaches 100 after ten ticks and is
        ' clamped there.
        MovBoton.Width = MovBoton.Width - 10
        If (Not (MovBotonAnterior Is Nothing)) Then
            ' With a previous button, the stop condition is that button growing back to full
            ' width, and the timer is disabled at that point.
            MovBotonAnterior.Width = MovBotonAnterior.Width + 10
            If (MovBotonAnterior.Width >= tamañoBoton) Then
                MovBotonAnterior.Width = tamañoBoton
                tmrMovBoton.Enabled = False
                MuestroOpcion()
            End If
        Else
            If (MovBoton.Width <= tamañoBoton / 2) Then
                MovBoton.Width = tamañoBoton / 2
                tmrMovBoton.Enabled = False
                MuestroOpcion()
            End If
        End If
    End Sub
    Private Sub MuestroOpcion()
        frOpcion.Top = bt_diseno.Top
        ' The option panel is placed 10 pixels to the right of the shrunk button and aligned with
        ' the top of the design button.
        frOpcion.Left = MovBoton.Left + MovBoton.Width + 10
        frOpcion.Visible = True
    End Sub

    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        ' Opens the label designer with the current codigolista, which is 0 unless a grid action
        ' has just set it; the grid is reloaded only when the dialog returns OK.
        Dim miform As frm_disenoetiquetas = frm_disenoetiquetas.Instance(_Conexion, carpeta_Disco, carpeta_Procesador, cambiaTamaño, idiomaTraduccion, codigolista)
        If miform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If
        frOpcion.Visible = False
        ' Restores the design button to the width of the generate button and clears MovBoton, so
        ' the next click starts the animation from the beginning.
        bt_diseno.Width = bt_generar.Width
        MovBoton = Nothing
    End Sub

    Private Sub cmdVer_Click(ByVal sender As System.Object, ByVal e_aux As System.EventArgs) Handles cmdVer.Click
        ' Opens the ticket designer with codigolista1, then resets both selected codes and closes
        ' the option panel.
        Dim miform As frm_diseno_etiquetas_ticket = frm_diseno_etiquetas_ticket.Instance(_Conexion, carpeta_Disco, carpeta_Procesador, cambiaTamaño, idiomaTraduccion, codigolista1)
        If miform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If
        codigolista = 0
        codigolista1 = 0
        frOpcion.Visible = False
        bt_diseno.Width = bt_generar.Width
        MovBoton = Nothing
    End Sub

    Private Sub bt_generar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_generar.Click
        ' The print form is shown modally, and the label grid is refreshed when it returns OK.
        Dim miform As frm_imprimiretiquetas = frm_imprimiretiquetas.Instance(_Conexion, carpeta_Disco, carpeta_Procesador, cambiaTamaño, idiomaTraduccion)
        If miform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If
        frOpcion.Visible = False
        bt_diseno.Width = bt_generar.Width
        MovBoton = Nothing
    End Sub

End Class
