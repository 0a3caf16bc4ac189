' Main screen of the barcode module. It lists stored label designs in grid_etiquetas and opens the
' design and print dialogs for them. Every query and every child form reuses the same Conexion and
' _Connection, along with NDisco, NProcesador, MiTama and Cade. The fields codigolista and
' codigolista1 carry the selected record code into a dialog and are reset to 0 afterwards. Each
' dialog is opened through its Instance property, and the grid is reloaded when it returns OK. A
' timer shrinks the design button before the frOpcion panel of design choices appears beside it.
Imports System.Data.OleDb
Public Class frm_principal

    ''' <summary>
    ''' Main database connection; _Connection wraps this same object and runs all queries and
    ''' deletes in this form.
    ''' </summary>
    Dim Conexion As OleDbConnection
    ''' <summary>
    ''' Built by AbroConexionInformes from decrypted text around the application's startup folder.
    ''' </summary>
    Dim ConexionInformes As OleDbConnection

    ''' <summary>
    ''' Upper-cased name returned by obtenerNombreBD during construction.
    ''' </summary>
    Dim BaseDatos As String
    Dim miIdioma As Idiomas
    Dim MiTama As Redimensionar
    Dim NColores As Colorear
    ''' <summary>
    ''' Machine identifiers concatenated into Cadena and handed to Colorear, Redimensionar and every
    ''' child form.
    ''' </summary>
    Dim NDisco As String
    Dim NProcesador As String
    ''' <summary>
    ''' Form size recorded right after CambiarTamaño has adapted it to the screen.
    ''' </summary>
    Dim Nwidth As Double
    Dim Nheight As Double
    Dim Cadena As String
    ''' <summary>
    ''' Translation argument; TraducirPrincipal skips translating when it equals a decrypted value.
    ''' </summary>
    Dim Cade As String

    Dim CodigoUsuario As Long

    ''' <summary>
    ''' Record code passed to design dialogs, filled from cell 0 of a grid row and set back to 0
    ''' after most dialogs.
    ''' </summary>
    Public codigolista As Integer
    Public codigolista1 As Integer
    ''' <summary>
    ''' Starts from one decrypted value and is replaced by another when the connection string
    ''' matches the modoAuto markers.
    ''' </summary>
    Dim ConfigVars As String = Encriptar.Desencriptar(23475)
    ''' <summary>
    ''' True when the lower-cased connection string contains either of two decrypted markers; both
    ''' constructors test them the same way.
    ''' </summary>
    Dim modoAuto As Boolean = False

    ''' <summary>
    ''' Set to False while InitializeComponent or translation change the controls, and back to True
    ''' once they finish.
    ''' </summary>
    Dim IniciarColores As Boolean = True
    Dim _Connection As ConexionBD
    ''' <summary>
    ''' Result of Colorear.ObtenerRestriccionModificar for this form's Name.
    ''' </summary>
    Dim IniciarModificarColores As Boolean = True

    ''' <summary>
    ''' Used by Instance; the caller supplies the connection, machine identifiers and Redimensionar,
    ''' so no local lookup is made. Unlike the parameterless constructor, it translates the form and
    ''' sets CodigoUsuario to -1.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        Me.Conexion = conexion
        Me._Connection = New ConexionBD(Me.Conexion)
        Me.NDisco = disco
        Me.NProcesador = proc
        Me.MiTama = tamaño
        Me.Cade = idiomaTrad
        Me.Cadena = Me.NDisco & Me.NProcesador
        ' TraducirPrincipal must follow lanzarPrincipal, because the controls it translates exist
        ' only after InitializeComponent.
        AbroConexionInformes()
        BaseDatos = obtenerNombreBD()
        Me.lanzarPrincipal()
        Me.TraducirPrincipal()
        Me.CodigoUsuario = -1


        If LCase(_Connection._conexion.ConnectionString).Contains(Encriptar.Desencriptar(7465)) Or LCase(_Connection._conexion.ConnectionString).Contains(Encriptar.Desencriptar(7474)) Then
            modoAuto = True
            ConfigVars = Encriptar.Desencriptar(23496)
        End If

    End Sub
    ''' <summary>
    ''' Reads the disk and processor identifiers from the local file database. It then opens the
    ''' main connection via ConexionBD.AbrirConexion and builds its own Redimensionar. It does not
    ''' translate the form or set CodigoUsuario, so that field keeps its default of 0.
    ''' </summary>
    Public Sub New()

        'Obtengo del disco duro y el prosecdor
        Me.ObtenerDisco_Procesador(NDisco, NProcesador)
        Me.Cadena = Me.NDisco & Me.NProcesador

        AbroConexionInformes()
        ' These lines must precede the Redimensionar creation below, which needs Conexion, NDisco
        ' and NProcesador already set.
        Me._Connection = ConexionBD.AbrirConexion
        Me.Conexion = Me._Connection._conexion
        BaseDatos = obtenerNombreBD()
        'cargar tamaño

        Me.MiTama = New Redimensionar(Me.Conexion, Me.NDisco, Me.NProcesador)

        Me.lanzarPrincipal()

        If LCase(_Connection._conexion.ConnectionString).Contains(Encriptar.Desencriptar(7465)) Or LCase(_Connection._conexion.ConnectionString).Contains(Encriptar.Desencriptar(7474)) Then
            modoAuto = True
            ConfigVars = Encriptar.Desencriptar(23496)
        End If

    End Sub

#Region "SINGLETON"
    ''' <summary>
    ''' Cached form shared by every Instance call; Button3_Click sets it to Nothing so the next call
    ''' builds a new form.
    ''' </summary>
    Private Shared Default_Instance As frm_principal
    ''' <summary>
    ''' The first call constructs the form from the arguments. Later calls ignore the arguments and
    ''' only activate the cached form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String,
                        ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_principal
        Get
            If (Default_Instance Is Nothing) Then
                Default_Instance = New frm_principal(conexion, disco, proc, tamaño, idiomaTrad)

            Else
                Default_Instance.Activate()

            End If

            Return Default_Instance

        End Get
    End Property

#End Region
    ''' <summary>
    ''' Creates the controls, colours them, resizes them to the primary screen's working area and
    ''' records the resulting size. Colorear is keyed by the assembly name, a dot and this form's
    ''' full type name.
    ''' </summary>
    Public Sub lanzarPrincipal()
        Me.IniciarColores = False
        Me.InitializeComponent()

        Me.NColores = New Colorear(Me.Conexion, Me.NDisco, Me.NProcesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        Me.IniciarColores = True
        Me.NColores.ColorearFormulario(Me)
        ' redimensionar
        Me.MiTama.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
        Me.Nwidth = Me.Width
        Me.Nheight = Me.Height
        Me.IniciarModificarColores = Me.NColores.ObtenerRestriccionModificar(Me.Name)

    End Sub
    ''' <summary>
    ''' Translation runs through Idiomas on the already-built controls, with IniciarColores held
    ''' False meanwhile.
    ''' </summary>
    Private Sub TraducirPrincipal()
        If Me.Cade <> Encriptar.Desencriptar(7654) Then
            Me.IniciarColores = False
            Me.miIdioma = New Idiomas
            Me.miIdioma.TraducirFormulario(Me.Conexion, Me)
            Me.IniciarColores = True
        End If

    End Sub
    Public Sub AbroConexionInformes()
        Dim cadinf = Encriptar.Desencriptar(5247) & Application.StartupPath() & Encriptar.Desencriptar(7489)
        ConexionInformes = New OleDbConnection(cadinf)
    End Sub
    ''' <summary>
    ''' Takes the file name of the connection's DataSource and keeps everything before the first
    ''' decrypted separator. When the connection string holds a modoAuto marker, it uses
    ''' Conexion.Database instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim base As String = ""
        base = Split(System.IO.Path.GetFileName(Me.Conexion.DataSource), Encriptar.Desencriptar(6152))(0)

        If LCase(Me.Conexion.ConnectionString).Contains(Encriptar.Desencriptar(7465)) Or LCase(Me.Conexion.ConnectionString).Contains(Encriptar.Desencriptar(7474)) Then
            base = Conexion.Database
        End If
        Return UCase(base)
    End Function


    ''' <summary>
    ''' Opens a separate connection to the local file database and reads the first row of a
    ''' decrypted query. With no row, both ByRef outputs stay as empty strings.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        Dim cadinf = Encriptar.Desencriptar(5247) & Application.StartupPath() & Encriptar.Desencriptar(7489)
        Dim Conex As New OleDbConnection(cadinf)

        ' Open sits outside the Try, so a failure to open propagates before Finally is reached;
        ' once open, Finally closes the connection even if the query throws.
        Conex.Open()
        Try

            Dim conexionLocal As New ConexionBD(Conex)
            Dim d_datos As DataTableReader

            d_datos = conexionLocal.ConsultaBD_DataTableReader(Encriptar.Desencriptar(7520))

            If d_datos.Read Then
                disco = d_datos.Item(Encriptar.Desencriptar(7581))
                procesador = d_datos.Item(Encriptar.Desencriptar(7592))
            End If

        Finally
            Conex.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Clearing Default_Instance before closing makes the next Instance call build a fresh form.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        cambioPantalla = False
        Default_Instance = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' On the first click, remembers the button and starts tmrMovBoton. If a different button was
    ''' already remembered, it becomes ultimoBoton so the timer can widen it back.
    ''' </summary>
    Private Sub bt_diseno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bt_diseno.Click
        cambioPantalla = False
        If prmitirGondola Is Nothing Then
            frOpcion.Visible = False

            prmitirGondola = sender
            tmrMovBoton.Enabled = True


        ElseIf sender.Name <> prmitirGondola.Name Then
            frOpcion.Visible = False

            ultimoBoton = prmitirGondola

            prmitirGondola = sender
            tmrMovBoton.Enabled = True


        End If
    End Sub
    ''' <summary>
    ''' Button being shrunk by the timer; Nothing means no button is currently narrowed, and every
    ''' dialog handler resets it.
    ''' </summary>
    Dim prmitirGondola As System.Windows.Forms.Button = Nothing
    Dim ultimoBoton As System.Windows.Forms.Button = Nothing
    ''' <summary>
    ''' Full width of bt_diseno captured on Load; the timer shrinks to half of it and restores to
    ''' all of it.
    ''' </summary>
    Dim anchoInicial As Integer

    ''' <summary>
    ''' Set True when a grid row is opened for editing and False by the button handlers.
    ''' </summary>
    Dim cambioPantalla As Boolean = False

    ''' <summary>
    ''' Captures anchoInicial before any animation can change bt_diseno's width.
    ''' </summary>
    Private Sub frm_principal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        anchoInicial = bt_diseno.Width
        frOpcion.Top = bt_diseno.Top
        pantallainicial()
        cargargridetiquetas()

        fr_horizontal.BackColor = NColores.ObtenerColor_Barras

    End Sub
    ''' <summary>
    ''' Cases 0 to 3 all return Colorear's ObtenercolorHijo.
    ''' </summary>
    Private Function ColorBoton(ByVal n As Object) As System.Drawing.Color

        Select Case n
            Case 0
                ColorBoton = NColores.ObtenercolorHijo
            Case 1
                ColorBoton = NColores.ObtenercolorHijo
            Case 2
                ColorBoton = NColores.ObtenercolorHijo
            Case 3
                ColorBoton = NColores.ObtenercolorHijo
            Case Else
        End Select


    End Function
    ''' <summary>
    ''' Places each voice control 3 pixels right of its button, with its top at the button's
    ''' vertical middle. For example, cmdVer at Top 100 and Height 40 gives LocucionVozMini1.Top =
    ''' 120.
    ''' </summary>
    Public Sub pantallainicial()
        frOpcion.Top = bt_diseno.Top

        LocucionVozMini1.ColorFondoBoton = NColores.ObtenerColor_MarcoBoton

        LocucionVozMini2.ColorFondoBoton = NColores.ObtenerColor_MarcoBoton

        LocucionVozMini3.ColorFondoBoton = NColores.ObtenerColor_MarcoBoton
        LocucionVozMini4.ColorFondoBoton = NColores.ObtenerColor_MarcoBoton


        LocucionVozMini1.Top = (cmdVer.Top + (cmdVer.Height / 2))
        LocucionVozMini1.Left = (cmdVer.Left + cmdVer.Width) + 3

        LocucionVozMini2.Top = (cmdNuevo.Top + (cmdNuevo.Height / 2))
        LocucionVozMini2.Left = (cmdNuevo.Left + cmdNuevo.Width) + 3

        LocucionVozMini3.Top = (cmdGondola.Top + (cmdGondola.Height / 2))
        LocucionVozMini3.Left = (cmdGondola.Left + cmdGondola.Width) + 3

        LocucionVozMini4.Top = (bt_generar.Top + (bt_generar.Height / 2))
        LocucionVozMini4.Left = (bt_generar.Left + bt_generar.Width) + 3

    End Sub
    ''' <summary>
    ''' Empties the grid row by row, then adds one row per record from the decrypted query. Each row
    ''' holds the code, the name (empty for DBNull), a derived paper type and a formatted date.
    ''' </summary>
    Public Sub cargargridetiquetas()

        Do While grid_etiquetas.Rows.Count > 0
            grid_etiquetas.Rows.RemoveAt(0)
        Loop


        Dim TipoEtiqueta As String
        Dim Codigo As Integer
        Dim Nombre As String
        Dim Dato As Date
        Dim Datostub As Integer
        Dim Sql As String

        Sql = Encriptar.Desencriptar(49976)

        Dim d_datos As DataTableReader
        d_datos = _Connection.ConsultaBD_DataTableReader(Sql)
        Do While d_datos.Read
            Codigo = d_datos.Item(Encriptar.Desencriptar(27771))
            Nombre = IIf(IsDBNull(d_datos.Item(Encriptar.Desencriptar(19474))), "", d_datos.Item(Encriptar.Desencriptar(19474)))
            Dato = d_datos.Item(Encriptar.Desencriptar(20355))
            ' Round-trips the date through the decrypted format string, so Dato keeps only the
            ' parts that format preserves.
            Dato = CDate(Format(Dato.ToString(Encriptar.Desencriptar(50073)), ""))
            ' RowCount taken before Rows.Add equals the index of the row about to be added, so the
            ' cells below fill the new row.
            Datostub = grid_etiquetas.RowCount
            Dim Orientacion As String
            Dim NumColumnas As String
            Dim TipoPapel As String


            'SI EL NÚMERO DE DATOS ESTA VACIO, SIGINIFICA QUE ES UNA ETIQUETA,
            'EN CAMBIO, SI ESTÁ RELLERNO, SIGNIFICA QUE ES UNA GONDOLA
            Orientacion = IIf(IsDBNull(d_datos.Item(Encriptar.Desencriptar(30391))), "", d_datos.Item(Encriptar.Desencriptar(30391)))
            NumColumnas = IIf(IsDBNull(d_datos.Item(Encriptar.Desencriptar(19793))), "", d_datos.Item(Encriptar.Desencriptar(19793)))

            TipoPapel = ""

            ' An empty orientation leaves TipoPapel empty. Four orientation values each map to a
            ' paper text. Only the fourth appends a suffix, chosen from three column counts; any
            ' other count leaves the base text unchanged.
            If Orientacion.Length > 0 Then
                If Orientacion = Encriptar.Desencriptar(4383) Then
                    TipoPapel = Encriptar.Desencriptar(34413)

                ElseIf Orientacion = Encriptar.Desencriptar(9031) Then
                    TipoPapel = Encriptar.Desencriptar(34430)
                ElseIf Orientacion = Encriptar.Desencriptar(26525) Then
                    TipoPapel = Encriptar.Desencriptar(34445)

                ElseIf Orientacion = Encriptar.Desencriptar(9011) Then
                    TipoPapel = Encriptar.Desencriptar(34476)
                    If NumColumnas = Encriptar.Desencriptar(4398) Then
                        TipoPapel = TipoPapel + Encriptar.Desencriptar(34487)
                    ElseIf NumColumnas = Encriptar.Desencriptar(4401) Then
                        TipoPapel = TipoPapel + Encriptar.Desencriptar(34494)
                    ElseIf NumColumnas = Encriptar.Desencriptar(4404) Then
                        TipoPapel = TipoPapel + Encriptar.Desencriptar(34501)
                    End If

                End If

            End If

            Dim idx As Integer = grid_etiquetas.Rows.Add

            grid_etiquetas.Rows(Datostub).Cells(0).Value = Codigo

            grid_etiquetas.Rows(Datostub).Cells(1).Value = Nombre
            grid_etiquetas.Rows(Datostub).Cells(2).Value = TipoPapel
            grid_etiquetas.Rows(Datostub).Cells(3).Value = Dato.ToString(Encriptar.Desencriptar(50073))


        Loop
        d_datos.Close()
    End Sub

    ''' <summary>
    ''' Opens the print dialog modally and reloads the grid on OK. It then hides frOpcion and
    ''' returns bt_diseno to bt_generar's width.
    ''' </summary>
    Private Sub bt_generar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bt_generar.Click

        'IMPRIMIR ETIQUETA
        Dim etiqueta As frm_imprimiretiquetas = frm_imprimiretiquetas.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade)

        If etiqueta.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()

        End If

        frOpcion.Visible = False


        bt_diseno.Width = bt_generar.Width

        prmitirGondola = Nothing

    End Sub


    ''' <summary>
    ''' Each tick narrows prmitirGondola by 10 pixels. With ultimoBoton set, that button widens by
    ''' 10 until it reaches anchoInicial, and the timer stops there. Otherwise the timer stops once
    ''' the width reaches half of anchoInicial. For example, with anchoInicial 200, the button goes
    ''' 190, 180 and so on to 100 in 10 ticks.
    ''' </summary>
    Private Sub tmrMovBoton_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMovBoton.Tick
        prmitirGondola.Width -= 10


        If Not ultimoBoton Is Nothing Then
            ultimoBoton.Width += 10


            If ultimoBoton.Width < anchoInicial Then

            Else

                ultimoBoton.Width = anchoInicial
                tmrMovBoton.Enabled = False

                movOpciones()
            End If
        Else
            If prmitirGondola.Width > anchoInicial / 2 Then
            Else
                prmitirGondola.Width = anchoInicial / 2

                tmrMovBoton.Enabled = False

                movOpciones()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Shows the options panel aligned with bt_diseno, 10 pixels right of the narrowed button.
    ''' </summary>
    Private Sub movOpciones()

        frOpcion.Top = bt_diseno.Top
        frOpcion.Left = (prmitirGondola.Left + prmitirGondola.Width) + 10
        frOpcion.Visible = True
    End Sub
    ''' <summary>
    ''' Opens the folio designer with codigolista; unlike the other design buttons, this handler
    ''' does not reset the codes afterwards.
    ''' </summary>
    Private Sub cmdNuevo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuevo.Click

        'CREAR O MODIFICAR FOLIO
        Dim ir As frmDiseñoFolio = frmDiseñoFolio.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista)
        If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If

        frOpcion.Visible = False


        bt_diseno.Width = bt_generar.Width

        prmitirGondola = Nothing
    End Sub

    ''' <summary>
    ''' Opens the label designer with codigolista1, then resets both codes, hides frOpcion and
    ''' restores the button width.
    ''' </summary>
    Private Sub cmdVer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVer.Click


        'CREAR O MODIFICAR ETIQUETA
        Dim ir As frmDiseñoEtiqueta = frmDiseñoEtiqueta.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista1)


        If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If

        codigolista = 0
        codigolista1 = 0
        frOpcion.Visible = False


        bt_diseno.Width = bt_generar.Width

        prmitirGondola = Nothing
    End Sub
    Dim fila As Integer

    ''' <summary>
    ''' Header clicks have RowIndex -1 and are ignored. One named column deletes the row's record
    ''' after a Yes/No prompt; another opens the editor matching the record's stored type. Every
    ''' click ends with a grid reload and both codes reset to 0.
    ''' </summary>
    Private Sub grid_etiquetas_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grid_etiquetas.CellClick
        Dim tipo = Encriptar.Desencriptar(4383)
        If e.RowIndex > -1 Then
            If e.ColumnIndex = grid_etiquetas.Columns(Encriptar.Desencriptar(49533)).Index Then


                fila = grid_etiquetas.CurrentRow.Index
                ' The cell text is converted back to Integer on assignment.
                codigolista = grid_etiquetas.Rows(fila).Cells(0).Value.ToString
                If MsgBox(Encriptar.Desencriptar(50090) & grid_etiquetas.Rows(fila).Cells(1).Value.ToString & Encriptar.Desencriptar(50171), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The delete condition is a decrypted prefix concatenated with the code.
                    _Connection.Delete_BD_Local(Encriptar.Desencriptar(20903), "", False, Encriptar.Desencriptar(20922) & codigolista)
                    pantallainicial()
                End If
            ElseIf e.ColumnIndex = grid_etiquetas.Columns(Encriptar.Desencriptar(49514)).Index Then
                cambioPantalla = True
                fila = grid_etiquetas.CurrentRow.Index
                codigolista = grid_etiquetas.Rows(fila).Cells(0).Value.ToString
                codigolista1 = grid_etiquetas.Rows(fila).Cells(0).Value.ToString
                Dim Sql As String
                Sql = Encriptar.Desencriptar(19397) & codigolista & ""

                Dim d_datos As DataTableReader = _Connection.ConsultaBD_DataTableReader(Sql)


                ' If no record is found, tipo keeps its initial value, so the branch below that
                ' compares against the same decrypted value opens the label editor.
                If d_datos.Read Then
                    tipo = d_datos.Item(Encriptar.Desencriptar(50174))
                End If

                ' These type values are the same four orientation values that cargargridetiquetas
                ' maps to paper texts. The two gondola branches differ only in the final Boolean
                ' argument, False or True.
                If tipo = Encriptar.Desencriptar(9011) Then
                    Dim ir As frmDiseñoFolio = frmDiseñoFolio.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista1)

                    If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        'no cargo nada
                        pantallainicial()
                    End If

                ElseIf tipo = Encriptar.Desencriptar(4383) Then
                    Dim ir As frmDiseñoEtiqueta = frmDiseñoEtiqueta.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista)

                    If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        'no cargo nada
                        pantallainicial()
                    End If

                ElseIf tipo = Encriptar.Desencriptar(9031) Then
                    Dim ir As frmDiseñoGondola = frmDiseñoGondola.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista, False)

                    If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        'no cargo nada
                        pantallainicial()
                    End If

                ElseIf tipo = Encriptar.Desencriptar(26525) Then
                    Dim ir As frmDiseñoGondola = frmDiseñoGondola.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista, True)

                    If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        'no cargo nada
                        pantallainicial()
                    End If

                End If

            End If
        End If

        ' Runs on every cell click, so a deletion or edit shows up in the grid.
        cargargridetiquetas()
        codigolista = 0
        codigolista1 = 0

    End Sub

    ''' <summary>
    ''' Matches the grid branch that passes False to frmDiseñoGondola; cmdGondola40 below passes
    ''' True.
    ''' </summary>
    Private Sub cmdGondola_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGondola.Click


        'CREAR O MODIFICAR GONDOLA
        Dim ir As frmDiseñoGondola = frmDiseñoGondola.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista1, False)

        If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If

        codigolista = 0
        codigolista1 = 0
        frOpcion.Visible = False
        bt_diseno.Width = bt_generar.Width
        prmitirGondola = Nothing
    End Sub

    Private Sub cmdGondola40_Click(sender As Object, e As EventArgs) Handles cmdGondola40.Click

        'CREAR O MODIFICAR GONDOLA
        Dim ir As frmDiseñoGondola = frmDiseñoGondola.Instance(Me.Conexion, Me.NDisco, Me.NProcesador, Me.MiTama, Me.Cade, Me.codigolista1, True)

        If ir.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            cargargridetiquetas()
        End If

        codigolista = 0
        codigolista1 = 0
        frOpcion.Visible = False
        bt_diseno.Width = bt_generar.Width
        prmitirGondola = Nothing
    End Sub
End Class
