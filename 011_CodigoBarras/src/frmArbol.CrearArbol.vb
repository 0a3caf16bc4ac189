' Builds a question tree in a TreeView from an Access database, shows the answer and reading text
' for the selected question, and rebuilds the tree from a word-filtered search. CrearArbol picks
' the table names and filters from sIdentificador and iModuloConsultas and loads the question rows
' into tsArboles. RellenarArbol then walks those rows recursively by parent id. Selecting a node
' reads the Categoria in its Tag and fetches texts over a fresh connection per query.
' ObtenerRespuesta relies on the answer table name that CrearArbol sets, so CrearArbol must run
' first.
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Security
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports Microsoft.Reporting.WinForms
Partial Public Class frmArbol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Context for building the tree. The identifier chooses depth and group, the module chooses
    ''' the table set, and tsArboles holds the loaded question rows that RellenarArbol reads.
    ''' </summary>
    Private sIdentificador As String
    Private tsArboles As DataSet
    ''' <summary>
    ''' When True, the next AfterSelect skips its reload. The handler resets it to False every time,
    ''' so it suppresses exactly one selection.
    ''' </summary>
    Private bNoRecargar As Boolean
    Private iModuloConsultas As Integer

    ''' <summary>
    ''' Table names and filters chosen in CrearArbol and reused by the later queries.
    ''' </summary>
    Private sIdentificadorPregunta As String
    Private sIdentificadorTexto As String
    Private sIdentificadorRespuesta As String
    Private iMaxRespuesta As Integer
    Private iCampoIdPregunta As Integer

    ''' <summary>
    ''' Reading state that AfterSelect clears on each selection. The interval restarts at 0 whenever
    ''' a new text is loaded.
    ''' </summary>
    Private sXmlTextoLectura As String
    Private iIntervaloLectura As Integer


    Private Sub CrearArbol()
        ' Substring checks run in order, so "MOTOCICLETAS" gives 3 and "COCHES" gives 2. "MISMA
        ' MOTO" contains neither substring and gets 1. This value caps the nivel column in the
        ' query.
        If sIdentificador.ToUpper().Contains("MOTOCICLET") Then
            iMaxRespuesta = 3
        ElseIf sIdentificador.ToUpper.Contains("COCHE") Then
            iMaxRespuesta = 2
        Else
            iMaxRespuesta = 1
        End If


        ' Only module 1 sets iCampoIdPregunta, by exact identifier. Other modules keep whatever
        ' value was set earlier, which is 0 on first use. A module outside 1 to 5 leaves the table
        ' names unchanged.
        Select Case iModuloConsultas
            Case 1

                sIdentificadorPregunta = "arboles_preguntas_ctarifa"
                sIdentificadorRespuesta = "arboles_respuestas_ctarifa"
                sIdentificadorTexto = "arboles_text_ctarifa"

                Select Case sIdentificador.ToUpper()

                    Case "MOTOCICLETA", "MOTOCICLETAS", "MISMA MOTO", "AUTO", "COCHE", "COCHES", "CASA RURAL", "CASAS RURALES", "TURISMO", "VELERO"
                        iCampoIdPregunta = 1

                    Case "BICICLETA", "BICI", "RUEDAS", "BICICLETAS", "TANDEM", "PATINETE", "PATIN", "MONOCICLO"
                        iCampoIdPregunta = 3

                    Case "SIETE PLAZAS", "SIETE", "MONOVOLUMEN", "MONOVOLUMENES", "FURGONETA", "FURGONETAS", "CARAVANA", "AUTOCARAVANA", "MINIBUS"
                        iCampoIdPregunta = 2

                End Select

            Case 2
                sIdentificadorPregunta = "arboles_preguntas_autos"
                sIdentificadorRespuesta = "arboles_respuestas_autos"
                sIdentificadorTexto = "arboles_text_autos"

            Case 3
                sIdentificadorPregunta = "arboles_preguntas_motos"
                sIdentificadorRespuesta = "arboles_respuestas_motos"
                sIdentificadorTexto = "arboles_text_motos"

            Case 4
                sIdentificadorPregunta = "arboles_preguntas_bici"
                sIdentificadorRespuesta = "arboles_respuestas_bici"
                sIdentificadorTexto = "arboles_text_bici"

            Case 5
                sIdentificadorPregunta = "arboles_preguntas_general"
                sIdentificadorRespuesta = "arboles_respuestas_general"
                sIdentificadorTexto = "arboles_text_general"
        End Select

        Dim conexionArboles As OleDb.OleDbConnection = Nothing
        If AbrirConexionNuevo(conexionArboles) Then
            ' Selects rows of one group up to the chosen depth, ordered by id. For example,
            ' "COCHE" in module 1 gives grupo = 1 AND nivel <= 2.
            Dim sSqlArbol As String = "SELECT arboles_preguntas.* FROM " & sIdentificadorPregunta & " arboles_preguntas WHERE arboles_preguntas.grupo = " & iCampoIdPregunta & " AND arboles_preguntas.nivel <= " & iMaxRespuesta & " ORDER BY arboles_preguntas.id"
            Dim adaptadorArboles As OleDbDataAdapter = New OleDbDataAdapter(sSqlArbol, conexionArboles)

            ' A fresh DataSet replaces the previous one only if the connection opened. On failure,
            ' tsArboles keeps its old contents.
            tsArboles = New DataSet("arboles")
            tsArboles.Reset()
            adaptadorArboles.Fill(tsArboles, "arboles_preguntas")
            conexionArboles.Close()
        End If
    End Sub

    ''' <summary>
    ''' Pass 0 and Nothing to start from the root rows. Each row whose padre equals iIdPregunta
    ''' becomes a child node, and the method recurses on that row's id, so the tree's shape follows
    ''' the padre chain.
    ''' </summary>
    Private Sub RellenarArbol(ByVal iIdPregunta As Integer, ByVal ndNodo As TreeNode)
        Dim dvArboles As New DataView(tsArboles.Tables("arboles_preguntas"))
        dvArboles.RowFilter = tsArboles.Tables("arboles_preguntas").Columns("padre").ColumnName & "=" & iIdPregunta.ToString()

        Dim dvrArboles As DataRowView

        For Each dvrArboles In dvArboles
            Dim nodo As TreeNode
            Dim idTexto As Integer = -1
            ' A null texto or archivo becomes -1, which AfterSelect treats as "no reading text"
            ' because it only loads texts when idTexto > 0.
            If Not IsDBNull(dvrArboles("texto")) Then
                idTexto = Integer.Parse(dvrArboles("texto").ToString())
            End If

            Dim idArchivo As Integer = -1
            If Not IsDBNull(dvrArboles("archivo")) Then
                idArchivo = Integer.Parse(dvrArboles("archivo").ToString())
            End If

            nodo = New TreeNode()
            nodo.Text = dvrArboles("pregunta").ToString().Trim()
            nodo.Name = dvrArboles("pregunta").ToString().Trim()
            ' The Categoria in Tag is what AfterSelect casts back. Non-numeric id, padre,
            ' respuesta or orden values make Integer.Parse throw.
            nodo.Tag = New Categoria(Integer.Parse(dvrArboles("id").ToString()), Integer.Parse(dvrArboles("padre").ToString()), dvrArboles("pregunta").ToString.Trim(), Integer.Parse(dvrArboles("respuesta").ToString()), Integer.Parse(dvrArboles("orden").ToString()), idTexto, idArchivo)

            If ndNodo Is Nothing Then
                trvEnlaces.Nodes.Add(nodo)
            Else
                ndNodo.Nodes.Add(nodo)
            End If
            RellenarArbol(Integer.Parse(dvrArboles("id").ToString()), nodo)
        Next

    End Sub

    ''' <summary>
    ''' Always assigns a new connection to the ByRef argument, even when opening fails. Any
    ''' exception gives False, and callers close the connection only on True. The relative Data
    ''' Source is resolved against the process's working directory.
    ''' </summary>
    Public Function AbrirConexionNuevo(ByRef conexion As OleDb.OleDbConnection) As Boolean
        Dim sCadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=arboles.mdb"
        conexion = New OleDb.OleDbConnection(sCadenaConexion)
        Dim bResultado As Boolean = True
        Try
            conexion.Open()
        Catch ex As Exception
            bResultado = False
        End Try
        Return bResultado
    End Function


    Private Sub trvEnlaces_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvEnlaces.AfterSelect
        ' The reload is skipped while bNoRecargar is set. Speech is stopped and the reading state
        ' and timer are cleared before new content is loaded, so text from the previous node is
        ' never read on.
        If Not bNoRecargar Then
            PararTextoVoz()
            ' The node's Tag must hold a Categoria, as RellenarArbol sets it, or CType throws.
            Dim cat As Categoria = CType(e.Node.Tag, Categoria)
            txtRespuestaTexto.Tag = cat.idTexto

            LocucionVozTextoLectura.TextoAudio = ""
            sXmlTextoLectura = ""
            iIntervaloLectura = 0
            tmrLectura.Enabled = False

            If cat.idTexto > 0 Then
                sXmlTextoLectura = ObtenerTextoRespuesta(cat.idTexto)
                LocucionVozTextoLectura.TextoAudio = sXmlTextoLectura

                iIntervaloLectura = 0
                tmrLectura.Enabled = True
            Else
                txtRespuestaTexto.Text = ""
            End If
            lblPregunta.Text = e.Node.Text
            txtRespuestaCliente.Text = ObtenerRespuesta(cat.idRespuesta)

            ' A non-empty answer is shown in dark red; an empty one reverts to black.
            If txtRespuestaCliente.Text.Length > 0 Then
                txtRespuestaCliente.ForeColor = Color.DarkRed
            Else
                txtRespuestaCliente.ForeColor = Color.Black
            End If

        End If
        bNoRecargar = False
    End Sub


    ''' <summary>
    ''' Concatenates the respuesta of every row with the given id in the module's answer table. It
    ''' returns "" when no row matches or the connection fails.
    ''' </summary>
    Private Function ObtenerRespuesta(ByVal id As Long) As String
        Dim sRespuesta As String = ""

        Dim conexionCategorias As OleDb.OleDbConnection = Nothing
        If AbrirConexionNuevo(conexionCategorias) Then
            Dim sSqlFaq As String = "SELECT " & sIdentificadorRespuesta & ".id, " & sIdentificadorRespuesta & ".respuesta FROM " & sIdentificadorRespuesta & " WHERE " & sIdentificadorRespuesta & ".id = " & id
            sSqlFaq = sSqlFaq & " ORDER BY " & sIdentificadorRespuesta & ".id"
            Dim adaptadorCategoria As OleDbDataAdapter = New OleDbDataAdapter(sSqlFaq, conexionCategorias)
            Dim dtDatos As DataTable = New DataTable()
            Dim lResutado As Integer = adaptadorCategoria.Fill(dtDatos)
            Dim dtrDatosFaq As DataTableReader = dtDatos.CreateDataReader

            Do While dtrDatosFaq.Read

                sRespuesta &= dtrDatosFaq("respuesta")
            Loop
            dtrDatosFaq.Close()
            conexionCategorias.Close()
        End If
        Return sRespuesta
    End Function
    ''' <summary>
    ''' Same lookup as ObtenerRespuesta, but always against the fixed arboles_textos table, whatever
    ''' the module.
    ''' </summary>
    Private Function ObtenerTextoRespuesta(ByVal id As Long) As String
        Dim sTabla As String = "arboles_textos"
        Dim sRespuesta As String = ""

        Dim conexionCategorias As OleDb.OleDbConnection = Nothing
        If AbrirConexionNuevo(conexionCategorias) Then
            Dim sSqlFaq As String = "SELECT " & sTabla & ".id, " & sTabla & ".respuesta FROM " & sTabla & " WHERE " & sTabla & ".id = " & id
            sSqlFaq = sSqlFaq & " ORDER BY " & sTabla & ".id"
            Dim adaptadorCategoria As OleDbDataAdapter = New OleDbDataAdapter(sSqlFaq, conexionCategorias)
            Dim dtDatos As DataTable = New DataTable()
            adaptadorCategoria.Fill(dtDatos)
            Dim dtrDatosFaq As DataTableReader = dtDatos.CreateDataReader

            Do While dtrDatosFaq.Read
                sRespuesta &= dtrDatosFaq("respuesta")
            Loop
            dtrDatosFaq.Close()
            conexionCategorias.Close()
        End If
        Return sRespuesta
    End Function

    Private Sub cmdBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuscar.Click
        ' Empty search text does nothing. The progress bar is refreshed so it paints before the
        ' synchronous search work starts.
        If txtBuscar.Text.Length > 0 Then
            pgBuscar.Value = 0
            pgBuscar.Visible = True
            pgBuscar.Refresh()
            PararTextoVoz()
            Dim sTextoQuitado As String = QuitarArticulosYDeterminantes(txtBuscar.Text)
            ' Uses the filtered words, lowercased and trimmed. If every word is filtered out, this
            ' passes "".
            BuscarTablaArbol(sTextoQuitado.ToLower.Trim)

            ' Clearing first is needed because RellenarArbol only adds nodes; without it, results
            ' would pile up on the old tree.
            trvEnlaces.Nodes.Clear()
            CrearArbolBusqueda()
            RellenarArbol(0, Nothing)

            If trvEnlaces.Nodes.Count > 0 Then
                lblNoEncontrado.Visible = False
                trvEnlaces.ExpandAll()
            Else
                lblNoEncontrado.Text = "No hubo resultados en las preguntas frecuentes para: " & txtBuscar.Text & ". Intente con otro texto más corto o particular, o pregunte en la 'Zona de Ayuda', sobre su tema de interes."
                lblNoEncontrado.Visible = True
            End If
            pgBuscar.Visible = False
            PanelTeclado.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps words longer than three characters that are not in the exclusion list, comparing in
    ''' lower case, and preserves the original case and order. For example, "cuanto cuesta el
    ''' seguro" gives "cuesta seguro". Repeated spaces create empty entries, which the length test
    ''' drops.
    ''' </summary>
    Public Function QuitarArticulosYDeterminantes(ByVal cadena As String) As String
        Dim palabrasAExcluir As String() = {"todos", "alguno", "ninguno", "cada", "cual", "quien", "cuanto", "cuales", "quienes", "este", "esta", "esto", "asi", "eso", "esos", "aquel", "aquella", "aquellos", "aquellas", "aquello"}

        Dim palabras As String() = cadena.Split(" "c)
        Dim listaPalabrasFiltradas As New List(Of String)()
        Dim nuevaCadena As String
        For Each palabra As String In palabras

            If palabra.Length > 3 And Not palabrasAExcluir.Contains(palabra.ToLower()) Then
                listaPalabrasFiltradas.Add(palabra)
            End If
        Next

        nuevaCadena = String.Join(" ", listaPalabrasFiltradas)

        Return nuevaCadena
    End Function


End Class
