' Shows the rows of one catalogue, chosen by queRecupera, from an OleDb database in a grid, and on
' acceptance runs an update on the selected row through ConexionBD.Update_BD_Local and returns
' "code - description" through MyResultado. Each constructor first reads machine identifiers from
' a separate database, then builds the controls, and Redimensionar_Inicial sizes, colours and
' translates the form. The Load handler opens ConexionBD, reads the parent key and the migration
' user, and fills the grid. Mostrar_Datos sets tablaRecupera, campoCodigo and campoDescripcion,
' which EnTabla and the accept path use later, so Load must run before Aceptar. Several resize
' handlers share the last width and height through two fields.
Imports System.Data.OleDb
Imports Utilidades

Public Class frm_Principal
    Dim RF As TextBox

    ''' <summary>
    ''' Created in the Load handler, not in a constructor, so code that runs during construction
    ''' cannot use it.
    ''' </summary>
    Dim miConexionBD As ConexionBD 'La conexion a la BD
    ''' <summary>
    ''' Set by CargarDatosMigracion together with Usuario, and both are passed unchanged to every
    ''' Update_BD_Local call.
    ''' </summary>
    Dim a_Baja As Boolean = False
    Dim Usuario As String = ""
    ''' <summary>
    ''' Stays 0 when no Personal row matches this machine.
    ''' </summary>
    Dim clavePadreSocio As Long = 0

    Dim dllInicio As New VariablesIniciales

    Dim IdCPU As String
    Dim IdDisk As String
    Dim Ordenador As String
    ''' <summary>
    ''' Opened by the caller or by SeleccionarBaseDatos; every ConexionBD, Redimensionar, Colorear
    ''' and Idiomas instance is built on it.
    ''' </summary>
    Dim miConexionKey As OleDbConnection

    ''' <summary>
    ''' Picks the catalogue: either one of the Constantes names handled in the Select Case blocks,
    ''' or a full SELECT statement, which the Case Else branch treats as its own query.
    ''' </summary>
    Dim queRecupera As String
    ' La tabla y los campos de código y descripción de la fila que se recupera.
    Dim tablaRecupera As String
    Dim campoCodigo As String
    Dim campoDescripcion As String

    ''' <summary>
    ''' Built in Redimensionar_Inicial and used again by the resize handlers and CambiarColor.
    ''' </summary>
    Dim clasR As Redimensionar
    Dim clasC As Colorear

    'EXTENSIBLE
    Dim Resolucion_Visual As Double
    ''' <summary>
    ''' Despite their names, after Redimensionar_Inicial these two fields hold the form's last width
    ''' and height, the baseline each resize scales from.
    ''' </summary>
    Dim Resolucion_20_minimizado As Double
    ''' <summary>
    ''' Records only Normal or Maximized, so a minimize between maximize and restore does not lose
    ''' the maximized state.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal
    'FIN EXTENSIBLE

    Dim valorVariableLectura As String
    Dim El_Idioma As Idiomas

    ''' <summary>
    ''' Order matters: the machine identifiers and the connection must be set before
    ''' Redimensionar_Inicial passes them to Redimensionar and Colorear, and InitializeComponent
    ''' must create the controls that it colours and translates.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal queRecupera As String)
        ' Ordenador, the two identifiers concatenated, is what Obtener_ClavePadreSocio matches in
        ' the Personal table.
        ObtenerDisco_Procesador(IdCPU, IdDisk)
        Ordenador = IdCPU + IdDisk
        'EXTENSIBLE
        miConexionKey = conexion
        'FIN EXTENSIBLE
        Me.queRecupera = queRecupera
        InitializeComponent()
        Redimensionar_Inicial()
    End Sub

    ''' <summary>
    ''' Identical to the two-argument constructor.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal queRecupera As String, ByRef resultado As String)
        ObtenerDisco_Procesador(IdCPU, IdDisk)
        Ordenador = IdCPU + IdDisk
        miConexionKey = conexion
        Me.queRecupera = queRecupera
        InitializeComponent()
        Redimensionar_Inicial()
    End Sub

    ''' <summary>
    ''' Standalone entry: shows the Clientes catalogue and asks the user for the database file
    ''' instead of receiving a connection.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(IdCPU, IdDisk)
        Ordenador = IdCPU + IdDisk
        queRecupera = Constantes.Clientes
        ' Must run before Redimensionar_Inicial, which builds its helpers on miConexionKey; if the
        ' dialog is cancelled the connection stays unset.
        SeleccionarBaseDatos()
        InitializeComponent()
        Redimensionar_Inicial()
    End Sub

    ''' <summary>
    ''' Unset until acceptance succeeds, so a cancelled dialog leaves it empty.
    ''' </summary>
    Dim miResultado As String
    Public ReadOnly Property MyResultado() As String
        Get
            Return miResultado
        End Get
    End Property

    Private Sub Salir(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub Obtener_ClavePadreSocio()
        Dim resul As DataTableReader
        ' Looks up the Personal row whose NC-suffixed column equals Ordenador; only the first row
        ' returned is used.
        resul = miConexionBD.ConsultaBD_DataTableReader("Select * from " + Constantes.Personal +
                                                        " where " + Constantes.Personal + dbFields.NC + " = '" + Ordenador + "' ")
        If resul.Read = True Then
            clavePadreSocio = resul.Item(dbFields.SCP)
        End If
    End Sub


    ''' <summary>
    ''' Maps the SUA value of the first migration row: null gives not-deregistered with no user, an
    ''' empty string gives deregistered with no user, "False" gives deregistered with the row's
    ''' user, and "True" gives not-deregistered with the row's user. Any other value, or no row at
    ''' all, keeps the defaults set first.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        Usuario = ""
        a_Baja = False
        Dim Migracion As DataTableReader
        Migracion = miConexionBD.ConsultaBD_DataTableReader(TablasLocales.CTR_Migracion)
        If Migracion.Read = True Then
            If IsDBNull(Migracion.Item(dbFields.SUA)) = True Then
                a_Baja = False
                Usuario = ""
            Else
                If Migracion.Item(dbFields.SUA) = "" Then
                    a_Baja = True
                    Usuario = ""
                End If
                If Migracion.Item(dbFields.SUA) = "False" Then
                    a_Baja = True
                    Usuario = Migracion.Item(dbFields.Usuario)
                End If
                If Migracion.Item(dbFields.SUA) = "True" Then
                    a_Baja = False
                    Usuario = Migracion.Item(dbFields.Usuario)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs after construction, so the connection from the constructor or the file dialog is
    ''' already in miConexionKey.
    ''' </summary>
    Private Sub format_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        miConexionBD = New ConexionBD(miConexionKey)
        Obtener_ClavePadreSocio()
        Me.CargarDatosMigracion()
        Mostrar_Datos()
    End Sub

    Private Sub Mostrar_Datos()
        ' Appends the catalogue name in lower case; some cases below then swap that text for a
        ' dedicated title.
        lblTitulo.Text = lblTitulo.Text + " " + LCase(queRecupera) + ":"
        'EXTENSIBLE
        Dim CMD As String = ""
        tablaRecupera = queRecupera
        Select Case queRecupera
            Case Constantes.Tarifas
                CMD = Tablas.Tarifas
            Case Constantes.Periodos
                CMD = Tablas.Periodos
            Case Constantes.Ejercicios
                CMD = Tablas.Ejercicios
            Case Constantes.Provincias
                lblTitulo.Text = Replace(lblTitulo.Text, LCase(Constantes.Provincias), Textos.TituloProvincias)
                CMD = Tablas.Provincias
            Case Constantes.Paises
                CMD = Tablas.Paises
            Case Constantes.Estados
                lblTitulo.Text = Replace(lblTitulo.Text, Constantes.Estados, Textos.TituloEstados)
                CMD = Tablas.Estados
            Case Constantes.Idiomas
                CMD = Tablas.Idiomas
            Case Constantes.Monedas
                CMD = Tablas.Monedas
            Case Constantes.Impuestos
                lblTitulo.Text = Replace(lblTitulo.Text, Textos.BuscarImpuestos, Textos.Impuesto)
                CMD = Tablas.Impuestos
            Case Constantes.ZonasListadosLaborales
                lblTitulo.Text = Replace(lblTitulo.Text, LCase(Constantes.ZonasListadosLaborales), Textos.TituloZonasListadosLaborales)
                CMD = Tablas.ZonasListadosLaborales
            Case Constantes.Medios
                CMD = Tablas.Medios
            Case Constantes.MailCampanyas
                CMD = Tablas.MailCampanyas
            Case Constantes.GruposLaborales
                CMD = Tablas.GruposLaborales
            Case Constantes.ConceptosFactura
                CMD = Tablas.ConceptosFactura
            Case Constantes.Prescriptores
                CMD = Tablas.Prescriptores
            Case Constantes.Socios
                CMD = Tablas.Socios
            Case Constantes.Docentes
                CMD = Tablas.Docentes
            Case Constantes.Administrativos
                CMD = Tablas.Administrativos
            Case Constantes.Ubicaciones
                CMD = Tablas.Ubicaciones
            Case Constantes.Clientes
                lblTitulo.Text = Replace(lblTitulo.Text, Constantes.Clientes, Textos.TituloClientes)
                CMD = Tablas.Clientes
            Case Else
                ' Los envoltorios de Consultas.vb pasan su propia consulta, y su tabla es la del FROM.
                CMD = queRecupera
                ' Takes the first word after "from"; for example, "select * from Paises where x"
                ' gives tablaRecupera "Paises". The title then shows that table name in place of
                ' the whole query.
                tablaRecupera = System.Text.RegularExpressions.Regex.Match(queRecupera, "from\W+(\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
                lblTitulo.Text = Replace(lblTitulo.Text, LCase(queRecupera), LCase(tablaRecupera))
        End Select
        ' Los campos de código (el alias K1) y descripción (el que le sigue) de la tabla.
        campoCodigo = System.Text.RegularExpressions.Regex.Match(CMD, "(\w+)\s+as\s+K1", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
        ' Together with the line above, this reads the column aliased K1 as the code and the
        ' column right after it as the description; for "select Cod as K1, Nombre, ..." they are
        ' "Cod" and "Nombre". With no K1 alias both become empty.
        campoDescripcion = System.Text.RegularExpressions.Regex.Match(CMD, "K1\s*,\s*(\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
        'FIN EXTENSIBLE

        If CMD.Length > 4 Then
            ' The grid is loaded only for a query longer than four characters.
            Cargar_Resultado(CMD, queRecupera)
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid from the query and hides internal columns; NombreTabla becomes the DataTable
    ''' name, which is the whole SQL text on the Case Else path.
    ''' </summary>
    Private Sub Cargar_Resultado(ByVal Cmd_Select As String, ByVal NombreTabla As String)
        Dim Tabla_Datos As DataTable
        Tabla_Datos = miConexionBD.ConsultaBD_DataTable(Cmd_Select)
        Tabla_Datos.TableName = NombreTabla
        ' For a caller-supplied query, the Descripcion grid column is bound to the second result
        ' column, so such a query needs at least two columns.
        If Cmd_Select = queRecupera Then Descripcion.DataPropertyName = Tabla_Datos.Columns(1).ColumnName
        Me.grid_resultado.DataSource = Tabla_Datos
        Dim c As Integer
        ' Column names are compared in lower case; the six person catalogues hide only the NC
        ' column, while every other catalogue also hides NCN.
        For c = 0 To grid_resultado.Columns.Count - 1
            grid_resultado.Columns.Item(c).Visible = True
            If (queRecupera = Constantes.Clientes) Or
                (queRecupera = Constantes.Docentes) Or
                (queRecupera = Constantes.Socios) Or
                (queRecupera = Constantes.Prescriptores) Or
                (queRecupera = Constantes.Administrativos) Or
                (queRecupera = Constantes.Ubicaciones) Then
                If LCase(grid_resultado.Columns.Item(c).Name) = dbFields.NC Then
                    grid_resultado.Columns.Item(c).Visible = False
                End If
            Else
                If LCase(grid_resultado.Columns.Item(c).Name) = dbFields.NCN Or
                    LCase(grid_resultado.Columns.Item(c).Name) = dbFields.NC Then
                    grid_resultado.Columns.Item(c).Visible = False
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Reads the selected row, or the row at ColeccionVacia when none is current. The six person
    ''' catalogues are updated and returned directly. Other catalogues are first checked for an
    ''' existing row with the same numeric code and description; if one exists, a warning is shown
    ''' and the dialog stays open.
    ''' </summary>
    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click


        Dim col As Integer = Constantes.ColeccionVacia
        If grid_resultado.Rows.Count > Constantes.sinNada Then
            If grid_resultado.CurrentRow Is Nothing = False Then
                col = grid_resultado.CurrentRow.Index
            End If

            ' The C and D cells feed both the update filter and the returned text.
            Dim miCodigo As String = grid_resultado.Rows(col).Cells(dbFields.C).Value.ToString
            Dim miCodigo_Num As String = ""
            Dim miDescripcion As String = grid_resultado.Rows(col).Cells(dbFields.D).Value.ToString

            ' Only non-person catalogues have a "Codigo" column read as the numeric code for the
            ' duplicate check.
            If queRecupera <> Constantes.Clientes And
                queRecupera <> Constantes.Docentes And
                queRecupera <> Constantes.Socios And
                queRecupera <> Constantes.Prescriptores And
                queRecupera <> Constantes.Administrativos And
                queRecupera <> Constantes.Ubicaciones Then
                miCodigo_Num = grid_resultado.Rows(col).Cells("Codigo").Value.ToString
            End If

            Dim queNombre As String = ""

            ' queNombre is used only to build the duplicate warning text.
            Select Case queRecupera
                Case Constantes.Tarifas
                    queNombre = Textos.Tarifa
                Case Constantes.Periodos
                    queNombre = Textos.Periodo
                Case Constantes.Ejercicios
                    queNombre = dbFields.SCP
                Case Constantes.Provincias
                    queNombre = Textos.Provincia
                Case Constantes.Paises
                    queNombre = Textos.Pais
                Case Constantes.Estados
                    queNombre = Textos.Estado
                Case Constantes.Idiomas
                    queNombre = Textos.Idioma
                Case Constantes.Monedas
                    queNombre = Textos.Moneda
                Case Constantes.Impuestos
                    queNombre = Textos.Impuesto
                Case Constantes.ZonasListadosLaborales
                    queNombre = Textos.ZonaListadosLaborales
                Case Constantes.Medios
                    queNombre = Textos.Medio
                Case Constantes.MailCampanyas
                    queNombre = Textos.MailCampanya
                Case Constantes.GruposLaborales
                    queNombre = Textos.GrupoLaboral
                Case Constantes.ConceptosFactura
                    queNombre = Textos.ConceptoFactura
                Case Constantes.Prescriptores
                    queNombre = Textos.Prescriptor
                Case Constantes.Socios
                    queNombre = Textos.Socio
                Case Constantes.Docentes
                    queNombre = Textos.Docente
                Case Constantes.Administrativos
                    queNombre = Textos.Administrativo
                Case Constantes.Ubicaciones
                    queNombre = Textos.Ubicacion
                Case Constantes.Clientes
                    queNombre = Textos.Cliente
            End Select

            If queRecupera = Constantes.Clientes Or
                queRecupera = Constantes.Docentes Or
                queRecupera = Constantes.Socios Or
                queRecupera = Constantes.Prescriptores Or
                queRecupera = Constantes.Administrativos Or
                queRecupera = Constantes.Ubicaciones Then

                ' The update runs before the result is set and the dialog closes, so an exception
                ' here leaves the dialog open with no result.
                ChecksRefCir_DevolverResultado(miCodigo, miDescripcion)

                ' For example, code 12 and description Madrid give "12 - Madrid".
                miResultado = grid_resultado.Rows(col).Cells(dbFields.C).Value.ToString + " - " + grid_resultado.Rows(col).Cells(dbFields.D).Value.ToString
                DialogResult = Windows.Forms.DialogResult.OK
                Close()

            Else

                If comprobarCodigoNumerico(miCodigo_Num, miDescripcion) Then

                    ' Only informs the user; the answer is not used, and the dialog keeps the
                    ' current selection.
                    Dim Res As MsgBoxResult =
                            MsgBox(Mensajes.NoCampoClave1 + miCodigo_Num + Mensajes.NoCampoClave2 + queNombre +
                                   Mensajes.NoDescripcion1 + queNombre + Mensajes.NoDescripcion2 + queNombre +
                                   Mensajes.NoCodigo1 + queNombre + Mensajes.NoCodigo2 + miCodigo_Num +
                                   Mensajes.NoMismoCodigo1, MsgBoxStyle.Exclamation, Mensajes.TituloMismoCodigo)

                Else
                    ChecksRefCir_DevolverResultado(miCodigo, miDescripcion)

                    miResultado = grid_resultado.Rows(col).Cells(dbFields.C).Value.ToString + " - " + grid_resultado.Rows(col).Cells(dbFields.D).Value.ToString
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the update on the chosen row in tablaRecupera, using a code filter built through
    ''' EnTabla so that the real column names are used.
    ''' </summary>
    Private Sub ChecksRefCir_DevolverResultado(ByVal miCodigo As String, ByVal miDescripcion As String)

        Dim campos As String = ""

        ' El par campo=valor acaba en coma, como los separa ConexionBD.
        If queRecupera = Constantes.Ejercicios Then
            ' Ejercicios uses its own date field and value; every other catalogue uses F_ALTA with
            ' ValorGeneral.
            campos = dbFields.F_ALTA_Ejercicio & Constantes.ValorEjercicio & ","
        Else
            campos = dbFields.F_ALTA & Constantes.ValorGeneral & ","
        End If

        ' Stays empty for the catalogues with no case below, which are the five person catalogues
        ' other than Clientes.
        Dim codIncidencia As String = ""

        Select Case queRecupera
            Case Constantes.Tarifas
                codIncidencia = Prefijos.Tarifas
            Case Constantes.Periodos
                codIncidencia = Prefijos.Periodos
            Case Constantes.Ejercicios
                codIncidencia = Prefijos.Ejercicios
            Case Constantes.Provincias
                codIncidencia = Prefijos.Provincias
            Case Constantes.Paises
                codIncidencia = Prefijos.Paises
            Case Constantes.Estados
                codIncidencia = Prefijos.Estados
            Case Constantes.Idiomas
                codIncidencia = Prefijos.Idiomas
            Case Constantes.Monedas
                codIncidencia = Prefijos.Monedas
            Case Constantes.Impuestos
                codIncidencia = Prefijos.Impuestos
            Case Constantes.ZonasListadosLaborales
                codIncidencia = Prefijos.ZonasListadosLaborales
            Case Constantes.Medios
                codIncidencia = Prefijos.Medios
            Case Constantes.MailCampanyas
                codIncidencia = Prefijos.MailCampanyas
            Case Constantes.GruposLaborales
                codIncidencia = Prefijos.GruposLaborales
            Case Constantes.Clientes
                codIncidencia = Prefijos.Clientes
        End Select

        ' La tienda es la del usuario de la migración (CargarDatosMigracion), como en las demás fichas.
        If queRecupera = Constantes.Docentes Or
            queRecupera = Constantes.Socios Or
            queRecupera = Constantes.Prescriptores Or
            queRecupera = Constantes.Administrativos Or
            queRecupera = Constantes.Ubicaciones Then
            ' Docentes, Socios, Prescriptores, Administrativos and Ubicaciones filter on the code
            ' alone and pass no prefix and a parent key of 0.
            miConexionBD.Update_BD_Local(tablaRecupera, campos, Usuario, a_Baja, EnTabla(Consultas.WhereCodigo) + miCodigo, True, "", "", "", 0)
        Else
            ' The description is added to the filter only when it is non-empty, followed by a
            ' closing quote; otherwise the code alone selects the row.
            If miDescripcion.Length > 0 Then
                miConexionBD.Update_BD_Local(tablaRecupera, campos, Usuario, a_Baja, EnTabla(Consultas.WhereCodigo) + miCodigo + EnTabla(Consultas.AndDescripcion) + miDescripcion + "'", True, codIncidencia, "", "", clavePadreSocio)
            Else
                miConexionBD.Update_BD_Local(tablaRecupera, campos, Usuario, a_Baja, EnTabla(Consultas.WhereCodigo) + miCodigo, True, codIncidencia, "", "", clavePadreSocio)
            End If
        End If

    End Sub

    'se verifica si ya existe un registro con el mismo código numérico
    Private Function comprobarCodigoNumerico(ByVal codigoNum As String, ByVal descripcion As String) As Boolean
        Dim numero As Boolean = False

        ' By default, the code and description conditions are rewritten through EnTabla for the
        ' current table.
        Dim miCMD As String = "select * from " + tablaRecupera + EnTabla(Consultas.WhereCodigoNumerico) + codigoNum +
            EnTabla(Consultas.AndDescripcionNumerico) + descripcion + "'"

        ' Grupos laborales use their own code condition, taken as written without EnTabla.
        If queRecupera = Constantes.GruposLaborales Then
            miCMD = "select * from " + tablaRecupera + Consultas.WhereCodigoNumericoGrupo + codigoNum +
                Consultas.AndDescripcionNumerico + descripcion + "'"
        End If

        ' For Ejercicios, fixed text in the query is replaced after it is built.
        If queRecupera = Constantes.Ejercicios Then
            miCMD = Replace(miCMD, Consultas.EjercicioBuscar, Consultas.EjercicioReemplazo)
        End If

        Dim resulSelect As DataTableReader
        resulSelect = miConexionBD.ConsultaBD_DataTableReader(miCMD)
        ' True as soon as one matching row exists; the reader is not read further.
        numero = resulSelect.Read()

        comprobarCodigoNumerico = numero

    End Function

    ' Las condiciones de Consultas con los campos de código y descripción de la tabla que se recupera.
    Private Function EnTabla(ByVal condicion As String) As String
        ' Swaps the generic words for the table's real columns, but only where each word is
        ' followed by a space; for example, with campoCodigo "Cod", "Codigo = " becomes "Cod = ",
        ' while "Codigo=" stays unchanged.
        Return Replace(Replace(condicion, "Codigo ", campoCodigo + " "), "Descripcion ", campoDescripcion + " ")
    End Function

    Private Sub ImagenTitulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' Colours the form, resizes it from its designed size to the stored dimensions, and then keeps
    ''' the resulting width and height as the baseline for later resizes.
    ''' </summary>
    Private Sub Redimensionar_Inicial()

        clasR = New Redimensionar(miConexionKey, IdCPU, IdDisk)
        clasC = New Colorear(miConexionKey, IdCPU, IdDisk, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "/" + Me.Name)
        clasC.ColorearFormulario(Me)
        ' Fills both fields with stored dimensions, which CambiarTamaño receives as the target
        ' size.
        clasR.ObtenerDimensiones(Resolucion_Visual, Resolucion_20_minimizado)
        clasR.CambiarTamaño(Me, Me.Width, Me.Height, Resolucion_Visual, Resolucion_20_minimizado, False)
        Resolucion_Visual = Me.Width
        Resolucion_20_minimizado = Me.Height
        Traducir()
    End Sub

    Private Sub Traducir()
        ' Uses its own ConexionBD because this method runs from the constructors, before the Load
        ' handler creates the miConexionBD field.
        Dim miConexionBD = New ConexionBD(miConexionKey)

        valorVariableLectura = Constantes.IdiomaPorDefecto
        Dim resul = miConexionBD.ConsultaBD_DataTableReader(Tablas.IdiomaUsuario)

        If resul.Read = True Then _
            valorVariableLectura = IIf(IsDBNull(resul(dbFields.Siglas_Usu)), Constantes.IdiomaPorDefecto, resul(dbFields.Siglas_Usu))

        ' Falls back to the default language when there is no row or the value is null, and
        ' translates only when the language differs from that default.
        If valorVariableLectura <> Constantes.IdiomaPorDefecto Then
            El_Idioma = New Idiomas

            El_Idioma.TraducirFormulario(miConexionKey, Me)
        End If
    End Sub

    ''' <summary>
    ''' Builds the connection string from the fixed prefix plus the chosen path and opens it; an
    ''' open failure is rethrown by the inner Try and shown by the outer one. Cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub SeleccionarBaseDatos()

        Dim abrirDiv As OpenFileDialog = New OpenFileDialog

        abrirDiv.Title = Textos.TituloAbrirBaseDatos
        abrirDiv.InitialDirectory = Application.StartupPath
        abrirDiv.Filter = Textos.FiltroBaseDatos
        abrirDiv.FilterIndex = 1
        abrirDiv.RestoreDirectory = True

        If abrirDiv.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim miFicheroActualizado As String = abrirDiv.FileName

                ' Paths of four characters or fewer are ignored and no connection is made.
                If miFicheroActualizado.Length > 4 Then
                    Dim miFicheroActualizadoADO As String
                    miFicheroActualizadoADO = DataBase.ConectionStringWithPass + miFicheroActualizado
                    miConexionKey = New OleDbConnection(miFicheroActualizadoADO)
                    Try
                        miConexionKey.Open()
                    Catch ex As Exception
                        Throw
                    End Try
                End If

            Catch ex As Exception
                MessageBox.Show(Mensajes.DialogoError1 + ex.Message)
            End Try

        Else

        End If

    End Sub

    ''' <summary>
    ''' Records the size before a drag resize, so ResizeEnd can scale from it.
    ''' </summary>
    Private Sub frm_Principal_ResizeBegin(sender As Object, e As EventArgs) Handles MyBase.ResizeBegin
        Resolucion_Visual = Me.Width
        Resolucion_20_minimizado = Me.Height
    End Sub

    ''' <summary>
    ''' Puts the form back to its old size and lets CambiarTamaño scale from old to new; for
    ''' example, 800x600 dragged to 1000x700 calls CambiarTamaño(Me, 800, 600, 1000, 700, False).
    ''' The result becomes the new baseline.
    ''' </summary>
    Private Sub frm_Principal_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Dim nuevoAncho As Double = Me.Width
        Dim nuevoAlto As Double = Me.Height
        Me.Width = CInt(Resolucion_Visual)
        Me.Height = CInt(Resolucion_20_minimizado)
        clasR.CambiarTamaño(Me, Resolucion_Visual, Resolucion_20_minimizado, nuevoAncho, nuevoAlto, False)
        Resolucion_Visual = Me.Width
        Resolucion_20_minimizado = Me.Height
    End Sub

    ''' <summary>
    ''' Maximizing, and restoring from maximized, raise no ResizeBegin or ResizeEnd, so this handler
    ''' does the same old-to-new scaling for those two changes.
    ''' </summary>
    Private Sub frm_Principal_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Must be computed before EstadoAnterior is overwritten on the next line.
        Dim Restaurada As Boolean = WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        If WindowState <> FormWindowState.Minimized Then EstadoAnterior = WindowState
        If WindowState = FormWindowState.Maximized OrElse Restaurada Then
            Dim nuevoAncho As Double = Me.Width
            Dim nuevoAlto As Double = Me.Height
            Me.Width = CInt(Resolucion_Visual)
            Me.Height = CInt(Resolucion_20_minimizado)
            clasR.CambiarTamaño(Me, Resolucion_Visual, Resolucion_20_minimizado, nuevoAncho, nuevoAlto, False)
            Resolucion_Visual = Me.Width
            Resolucion_20_minimizado = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' Restoring from maximized already shrinks the content through frm_Principal_Resize.
    ''' </summary>
    Private Sub ReducirPantalla(sender As Object, e As EventArgs)
        ' Desde maximizado, frm_Principal_Resize ya reduce el contenido al restaurar; ReducirResolucion lo reduciría dos veces.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal Else clasR.ReducirResolucion(Me)
    End Sub

    Private Sub EjecutarAplicacion(sender As Object, e As EventArgs)
        Dim proceso As Process = Process.Start(Application.StartupPath + Constantes.EjecutableExterno)
        ' Blocks the form's thread until the external program exits.
        proceso.WaitForExit()
        proceso.Close()
    End Sub

    ''' <summary>
    ''' Moves to the next colour index and repaints the whole form with it.
    ''' </summary>
    Private Sub CambiarColor(sender As Object, e As EventArgs)
        clasC.AumentarIndicecol()
        clasC.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' Reads the disk and processor values from the first row of a fixed table in a separate
    ''' database under the startup folder; both stay empty when the table has no rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim rutaDLL As String
        rutaDLL = DataBase.ConectionStringWithPass + Application.StartupPath + Constantes.CR_Excel_ucDatos
        Dim conexion As OleDbConnection
        conexion = New OleDbConnection(rutaDLL)
        conexion.Open()
        ' Open is outside the Try, so a failed open propagates with nothing to close, while a
        ' failed query still closes the connection in Finally.
        Try
            Dim Conexiones As ConexionBD
            Conexiones = New ConexionBD(conexion)
            Dim resultado As DataTableReader
            resultado = Conexiones.ConsultaBD_DataTableReader(Tablas.CtrConectionDisco_processor)
            If resultado.Read = True Then
                disco = resultado(dbFields.Disco)
                procesador = resultado(dbFields.Procesador)
            End If
        Finally
            conexion.Close()
        End Try
    End Sub

End Class
