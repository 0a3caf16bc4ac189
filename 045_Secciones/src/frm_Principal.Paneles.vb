' Loads the SECCIONES table into a touch panel of section buttons, and a button click finds and
' shows that section. It also covers the license checks, the section colour picker,
' single-instance access to the form and the database connections. CargarSecciones refills the
' shared _dataSet and builds one ObjetoPanel per row through CrearObjetoPanel, wiring each to
' ClickBotonEventHandler. Both a click and a recovery move to a section with BuscarEnTabla and
' then MostrarSeccion. The shared _instance is set by Instance and cleared on closing or on
' license expiry, so the next Instance call builds a new form.
Imports PanelTactil
Imports System.Data.OleDb
Imports Utilidades
Imports Utilidades.Redimensionar

Partial Public Class frm_Principal
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each call resets the shared _dataSet, discarding any table it held before, and shows the
	''' rows in the order the query returns them.
	''' </summary>
	Private Sub CargarSecciones()
		Dim lista As New List(Of Object)
		' tamaño starts at one button width and grows by one width per row; with a width of 80 the
		' third row is given 240.
		Dim tamaño As Integer = Me._resizer.oAnchoBoton

		Dim sql = "SELECT * FROM SECCIONES"
		Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, Me._connection)
		_dataSet.Reset()
		Dim numRegistros As Integer = da.Fill(_dataSet, "SECCIONES")

		For Each fila As DataRow In Me._dataSet.Tables("SECCIONES").Rows
			' A null IMPRESORA becomes Redimensionar.SIN_IMPRESORA, while the other columns go
			' through ToString, so a null there becomes an empty string.
			Dim elem As New Seccion(fila.Item("CODIGO").ToString, fila.Item("NOMBRE").ToString, fila.Item("RUTAIMAGEN").ToString, fila.Item("PDV").ToString, fila.Item("COLOR").ToString, IIf(IsDBNull(fila.Item("IMPRESORA")), Redimensionar.SIN_IMPRESORA, fila.Item("IMPRESORA").ToString))
			objpanel_Seccion = New ObjetoPanel
			objpanel_Seccion = CrearObjetoPanel(elem, tamaño, Me._resizer.tamañoLetra)

			objpanel_Seccion.ColorMarcoBoton = _accentColor
			' The clicked panel reaches the handler as its e argument.
			AddHandler objpanel_Seccion.ClickBoton, AddressOf ClickBotonEventHandler
			lista.Add(objpanel_Seccion)
			tamaño += Me._resizer.oAnchoBoton
		Next

		Me.panelSecciones.MostrarLista(lista)
	End Sub

	' Al abrir: los recuadros de las secciones y la primera de ellas.
	Private Sub Posicionamiento()
		CargarSecciones()
		' The sections are loaded before the index is set to the first row.
		_currentRowIndex = 0
	End Sub

	Public Function CrearObjetoPanel(valor As Object, i As Integer, tamLetra As Integer) As ObjetoPanel
		Dim pantalla As New ObjetoPanel
		Dim elem As Seccion = valor
		pantalla = New ObjetoPanel
		pantalla.VisibleLabel = Me._resizer.VisibleLabelBoton
		pantalla.AlineacionTextoLabel = Me._resizer.oAlineacionTextoBoton
		pantalla.ColorLetraLabel = Me.lblTitulo.ForeColor

		pantalla.ModoTamañoImagenPictureBox = Me._resizer.modoTamañoImagen
		pantalla.FuenteTextoBoton = New Font("Calibri", tamLetra, Me._resizer.EstiloFuente)

		' A colour string longer than colorSinEstablecer is read as a signed ARGB integer, with
		' alpha forced to 255 so the button is opaque; "-65536" gives opaque red.
		If elem.color.Length > Me._resizer.colorSinEstablecer Then
			pantalla.ColorBoton = Color.FromArgb(255, Color.FromArgb(elem.color))
		Else
			pantalla.ColorBoton = Color.Transparent
		End If

		pantalla.TextoLabel = elem.nombre
		pantalla.TextoBoton = ""
		pantalla.MostrarImagen = IIf(Me._resizer.VisibleImagenBoton, True, False)
		pantalla.Anchor = Me._resizer.oAnchoFijoBoton
		' Valor carries the Seccion so the click handler can read its codigo.
		pantalla.Valor = elem

		Return pantalla
	End Function
	Private Sub ClickBotonEventHandler(ByVal sender As System.Object, ByVal e As System.Object)
		Dim pantalla As New ObjetoPanel
		pantalla = e

		' A panel with no Seccion in Valor is ignored.
		If pantalla.Valor Is Nothing Then Return

        Dim secc As Seccion = pantalla.Valor
        Dim encontrada As Boolean = BuscarEnTabla(secc.codigo)

        MostrarSeccion()

	End Sub
	Private Sub frmBuscar_btn_recuperar_Click(sender As Object, e As EventArgs) Handles cmdRecuperar.Click
		Dim tipo_Lic As String = _utilities.ObtenerTipoLic()
		' Any license type other than "1" opens the expiry form instead of the recovery.
		If (tipo_Lic <> "1") = True Then

			Dim buscar As New Avisos.frmModCaducado(_connection, Me._configFilePath, Me._licenseKey, Me._resizer, Me._translationLanguage)
			buscar.ShowDialog()
		Else
			Dim rec As New Recuperar.Secciones
			' An empty result means nothing was recovered; otherwise sections are reloaded before
			' the lookup, and "12#Bebidas" gives codigo "12".
			Dim resul As String = rec.Recuperar(_connection)
			If resul <> "" Then
				CargarSecciones()
				Dim codigo As String = Split(resul, "#")(0)
				Dim nombre As String = Split(resul, "#")(1)
				Dim encontrada As Boolean = BuscarEnTabla(codigo)
                MostrarSeccion()
            End If
		End If
	End Sub
	Public Function obtenernomSeccionXCodigo(ByVal codigo As String) As String
		Dim dtr As DataTableReader
		Dim codigoNum As Long
		' A code that is not a whole number returns "" without querying, so only a number reaches
		' the SQL text.
		If Not Long.TryParse(codigo, codigoNum) Then Return ""
		dtr = _database.ConsultaBD_DataTableReader("select * from SECCIONES where CODIGO=" & codigoNum)
		Dim nom As String = ""
		' Only the first matching row is read; no match returns "".
		If dtr.Read Then
			nom = dtr("NOMBRE")
		End If
		Return nom
	End Function
	Private Function ComprobarNombreSeccion() As Boolean
		' An empty name shows a message, refocuses the box and returns False; a name of only
		' spaces passes.
		If Me.txtnombre.Text.Length > 0 = False Then
			Dim Ok As Integer = MsgBox("El nombre de la sección no puede estar vacío ", MsgBoxStyle.OkOnly, "Información")
			Me.txtnombre.Focus()
			Return False
		Else
			Return True
		End If
	End Function

	Private Sub cmdColor_Click(sender As Object, e As EventArgs) Handles cmdColor.Click
		ColorSeccion()
	End Sub

	Private Sub ColorSeccion()
		Dim myColorDialog As New ColorDialog
		If myColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' The ARGB integer is kept as decimal text in cmdColor.Tag, the same form
			' CrearObjetoPanel turns back into a colour.
			Dim color As String = myColorDialog.Color.ToArgb()
			If color.Length > 0 Then
				Me.cmdColor.Tag = color
				Me.cmdColor.BackColor = myColorDialog.Color
				' Change mode starts only when the form allows changes and is editable.
				If Me._canModify Then
					If Me._isEditable Then
                        ModoCambios()
					End If
				End If
			Else
				Return
			End If
		Else
			Return
		End If
	End Sub

	Private Function restModificarFactorLic() As Boolean
		Dim tipo_Lic As String = _utilities.ObtenerTipoLic()
		Dim bxRestModificar As Boolean
		bxRestModificar = True

		' Only a basic license is checked against its dates; any other type returns True.
		If tipo_Lic = Utilidades1.S_BASICA Then
			bxRestModificar = _utilities.ComprobarFechas(tipo_Lic)
		End If
		Return bxRestModificar
	End Function

	Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		' Clearing the instance lets the next Instance call build a new form.
		_instance = Nothing
	End Sub

	''' <summary>
	''' Runs when the form is first shown; a failed license check shows the expiry form, clears the
	''' instance and closes.
	''' </summary>
	Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
		If restModificarFactorLic() = True Then
		Else
			Dim buscar As New Avisos.frmModCaducado(_connection, Me._configFilePath, Me._licenseKey, Me._resizer, Me._translationLanguage)
			Dim result As DialogResult = buscar.ShowDialog()
			_instance = Nothing
			Me.Close()
		End If

	End Sub

	Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
		_dllLabel2.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
		_dllLabel2.Visible = False
	End Sub

    ''' <summary>
    ''' An existing form is only brought forward and the new arguments are ignored; a form is built
    ''' only when none exists.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_Principal
        Get
            If _instance Is Nothing Then
                _instance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property
	Public Sub AbroConexionInformes()
		' The reports database is looked for in the startup folder, and the connection is created
		' but not opened.
		Dim Resourselink As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\INFORMES.MDB"
		_reportsConnection = New System.Data.OleDb.OleDbConnection(Resourselink)
	End Sub
	Private Sub CreoConexion()
		' The relative path is resolved against the current working directory, and the connection
		' is opened at once.
		Dim Resourselink As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=Ventas.mdb"

        _connection = New OleDbConnection(Resourselink)
        _connection.Open()

    End Sub

	Public Sub lanzarPrincipal()
		' The flag is True only while InitializeComponent runs, so the form starts non-editable.
		_isEditable = True
		InitializeComponent()
		_isEditable = False
		Me._colorizer = New Colorear(Me._connection, Me._configFilePath, Me._licenseKey, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
		Me._colorizer.ColorearFormulario(Me)

		' The stored size goes to the resizer and is then replaced by the form's size after
		' resizing.
		Me._resizer.ObtenerDimensiones(Me._formWidth, Me._formHeight)
		Me._resizer.CambiarTamaño(Me, Me.Width, Me.Height, Me._formWidth, Me._formHeight, True)

		Me._formWidth = Me.Width
		Me._formHeight = Me.Height
		Me._canModify = Me._colorizer.ObtenerRestriccionModificar(Me.Name)
	End Sub
	Public Function obtenerNombreBD() As String
		Dim nombreBD As String = ""
		' The file name is cut at its first dot, so "C:\x\Ventas.mdb" gives "Ventas"; for Access
		' connection strings _connection.Database is used instead, and the result is upper-cased.
		nombreBD = Split(System.IO.Path.GetFileName(_connection.DataSource), ".")(0)
		If (LCase(_connection.ConnectionString).Contains("accdb") Or LCase(_connection.ConnectionString).Contains("mdb")) Then
			nombreBD = _connection.Database
		End If

		Return UCase(nombreBD)
	End Function
End Class
