' Searches and filters the help tree. BuscarTablaArbol runs one query per search that matches each
' word of the text and writes each hit into the tree table. It then climbs the ancestors through
' ExisteNodoPadre and GuardarPadreTablaArbol, so that the path above every hit is stored as well.
' CargarTabla refills dsDatos for the current database and table, and FiltrarArbol prunes the
' TreeView to descriptions that contain the text. The on-screen keyboard types into txtBusqueda.
' Timers drive the progress bar, the letter-by-letter reading of cTextoLeer and the blinking of
' Button4.
Imports System.Data
Imports System.Data.OleDb
Imports CodigoBarras.Colorear
Imports System.Linq
Imports System.Threading
Imports BotonAyuda
Partial Public Class frmArbol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the two colours that tmrResalto alternates; it is used without a null check, so it
    ''' must be set before that timer runs.
    ''' </summary>
    Dim cColorTabla As Colorear
    ''' <summary>
    ''' Shared across the class and cleared when the form closes.
    ''' </summary>
    Private Shared mobjInstancia As frmArbol

    ''' <summary>
    ''' The table name and the two ids are concatenated into the SQL of BuscarTablaArbol,
    ''' GuardarPadreTablaArbol and CargarTabla, so they must be set before any search.
    ''' </summary>
    Dim cNombreTabla$
    Dim idTabla%
    Dim idBaseDatos%
    ''' <summary>
    ''' Text that tmrLectura reveals one character per tick; _numLetraLeer is the index of the next
    ''' character.
    ''' </summary>
    Dim cTextoLeer$
    Dim _numLetraLeer%

    ''' <summary>
    ''' The box that the on-screen keyboard writes to, set when txtBuscar gets focus; while it is
    ''' Nothing, EscribirTeclado does nothing.
    ''' </summary>
    Dim txtBusqueda As TextBox
    ''' <summary>
    ''' Filled and read by FiltrarArbol; it must already exist, because the filter starts by
    ''' clearing it.
    ''' </summary>
    Private lstCoincidencias As List(Of TreeNode)

    'idTabla: Identificador de la tabla que se desea buscar
    'idBaseDatos: Identificador de la Base de Datos que se desea buscar
    Public Sub BuscarTablaArbol(texto$)
        Dim objConexionBD As ConexionBD = Nothing

        Dim objOleDbConexion As OleDbConnection = Nothing

        ' When no connection can be opened the search silently does nothing.
        If AbrirConexionNuevo(objOleDbConexion) Then
          Using objOleDbConexion

            objConexionBD = New ConexionBD(objOleDbConexion)
            ' Runs the MSG1455 statement on the same connection before the search query is built.
            objConexionBD.GrabacionBD(MSG1455)

            Dim cSql$ = MSG3280 + cNombreTabla + MSG4270 + idBaseDatos.ToString + MSG4229 + idTabla.ToString + MSG3374

            ' Splitting on single spaces turns "tornillo largo" into two words, each wrapped as
            ' MSG4216 + word + MSG2490 and joined with MSG2484; a doubled space yields an empty
            ' word that still gets its own condition.
            Dim aTexto() As String = (texto).Split(" ")
            ' Doubling single quotes keeps a word such as O'Neil inside its SQL literal as
            ' O''Neil.
            Dim cTextoIn$ = String.Join(MSG2484, aTexto.Select(Function(p) (MSG4216 + p.Replace("'", "''") + MSG2490)))
            cSql += cTextoIn


            Using drColeccion As DataTableReader = objConexionBD.ConsultaBD_DataTableReader(cSql)
            While drColeccion.Read
                ' Moves 10 per row and wraps at 100, so ten rows take the bar from 0 back to 0.
                pgBuscar.Refresh()
                pgBuscar.Value += 10
                If pgBuscar.Value >= 100 Then
                    pgBuscar.Value = 0
                End If
                Dim i% = _
                        (drColeccion(MSG1117))
                Dim idPadre% = _
                        (drColeccion(MSG1154))
                Dim cOpciones$ = _
                        (drColeccion(MSG3563))
                ' A null description or answer id is stored as -1.
                Dim idDescripcion% = _
                        CInt((IIf(IsDBNull(drColeccion(MSG3171)), -1, drColeccion(MSG3171))))
                Dim idRespuesta% = _
                        CInt((IIf(IsDBNull(drColeccion(MSG3188)), -1, drColeccion(MSG3188))))

                ' The insert lists, in order, the parent id, the row id, the options, a literal 1,
                ' the description id and the answer id.
                Dim cSQLInsert$ = MSG2490 + idPadre.ToString + MSG3039 + i.ToString + MSG3095 + cOpciones + MSG1172 + 1.ToString + MSG3039 + idDescripcion.ToString + MSG3039 + idRespuesta.ToString + MSG4367

                ' The existence check uses the row's parent id, not the row's own id i.
                If Not ExisteNodoPadre(idPadre) Then
                    objConexionBD.GrabacionBD(cSQLInsert)
                End If

                ' Ids of 0 or below stop the climb; otherwise a missing node i is fetched and
                ' stored with its own ancestors.
                If i > 0 Then
                    If Not ExisteNodoPadre(i) Then
                        Me.GuardarPadreTablaArbol(i)
                    End If
                End If
            End While
            drColeccion.Close()
            End Using
          End Using
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection and returns True when the MSG5327 query for the id yields at least
    ''' one row; a failed connection also yields False.
    ''' </summary>
    Public Function ExisteNodoPadre(idPadre%) As Boolean
        Dim blnExiste As Boolean = False
        Dim objConexionBD As ConexionBD = Nothing
        Dim objOleDbConexion As OleDbConnection = Nothing

        If AbrirConexionNuevo(objOleDbConexion) Then
          Using objOleDbConexion
            objConexionBD = New ConexionBD(objOleDbConexion)

            Dim cSql$ = MSG5327 + idPadre.ToString
            Using drColeccion As DataTableReader = objConexionBD.ConsultaBD_DataTableReader(cSql)

            If drColeccion.Read Then
                blnExiste = True
            End If
            End Using
          End Using
        End If

        Return blnExiste
    End Function


    ''' <summary>
    ''' Reads the row with this id from cNombreTabla and inserts it without checking for it first,
    ''' because both callers check with ExisteNodoPadre. It then recurses while the read id is above
    ''' 0 and not yet stored, and stops when the row is not found.
    ''' </summary>
    Public Sub GuardarPadreTablaArbol(idPadre%)
        Dim objConexionBD As ConexionBD = Nothing

        Dim objOleDbConexion As OleDbConnection = Nothing

        If AbrirConexionNuevo(objOleDbConexion) Then
          Using objOleDbConexion

            objConexionBD = New ConexionBD(objOleDbConexion)

            Dim cSql$ = MSG3280 + cNombreTabla + MSG1799 + idPadre.ToString

            ' This reader and its connection stay open until every deeper level of the recursion
            ' has returned.
            Dim drColeccion As DataTableReader = objConexionBD.ConsultaBD_DataTableReader(cSql)
            If drColeccion.Read Then
                Dim i% = _
                               (drColeccion(MSG1117))
                Dim idAbuelo% = _
                        (drColeccion(MSG1154))
                Dim cOpciones$ = _
                        (drColeccion(MSG3563))
                Dim idDescripcion% = _
                        CInt((IIf(IsDBNull(drColeccion(MSG3171)), -1, drColeccion(MSG3171))))
                Dim idRespuesta% = _
                        CInt((IIf(IsDBNull(drColeccion(MSG3188)), -1, drColeccion(MSG3188))))


                Dim cSQLInsert$ = MSG2490 + idAbuelo.ToString + MSG3039 + i.ToString + MSG3095 + cOpciones + MSG1172 + 1.ToString + MSG3039 + idDescripcion.ToString + MSG3039 + idRespuesta.ToString + MSG4367
                objConexionBD.GrabacionBD(cSQLInsert)

                If i > 0 Then
                    If Not ExisteNodoPadre(i) Then
                        GuardarPadreTablaArbol(i)
                    End If
                End If
            End If
            drColeccion.Close()
          End Using
        End If

    End Sub

    ''' <summary>
    ''' Replaces dsDatos with a new DataSet and fills its MSG2844 table with the rows of the current
    ''' database id and table id.
    ''' </summary>
    Private Sub CargarTabla()
        Dim objConexionDB As OleDbConnection = Nothing

        If AbrirConexionNuevo(objConexionDB) Then
          Using objConexionDB
            Dim sConsulta$ = MSG6740 + idBaseDatos.ToString + MSG4229 + idTabla.ToString + MSG6909

            Dim odaCategoria As New OleDbDataAdapter(sConsulta, objConexionDB)

            dsDatos = New DataSet(MSG1899)
            dsDatos.Reset()

            Dim objNum% = odaCategoria.Fill(dsDatos, MSG2844)
          End Using
        End If

    End Sub

    ''' <summary>
    ''' Works in three passes. First it collects top nodes that match, plus nodes with a matching
    ''' direct child. Then it rebuilds the tree from that list. Last it prunes non-matching leaves.
    ''' Contains compares against the lower-cased description, so cTexto must already be lower case
    ''' to match.
    ''' </summary>
    Private Sub FiltrarArbol(ByVal cTexto$)
        lstCoincidencias.Clear()

        For Each nodo As TreeNode In trvEnlaces.Nodes
            If nodo IsNot Nothing Then
                Dim objCategoria As Categoria = CType(nodo.Tag, Categoria)
                If objCategoria.Descripcion.ToLower.Contains(cTexto) Then
                    lstCoincidencias.Add(nodo)
                End If
                Me.FiltrarNodo(nodo, cTexto, False)
            End If
        Next

        trvEnlaces.Nodes.Clear()

        For Each nodoEncontrado As TreeNode In lstCoincidencias
            ' Find searches every level by Name, so a collected node that is already present under
            ' an added node is not added again as a root.
            Dim aNodos() As TreeNode = trvEnlaces.Nodes.Find(nodoEncontrado.Name, True)
            If aNodos.Length = 0 Then
                trvEnlaces.Nodes.Add(nodoEncontrado)
            End If
        Next

        For Each nodoArbol As TreeNode In trvEnlaces.Nodes
            If nodoArbol IsNot Nothing Then
                Dim objCategoria As Categoria = CType(nodoArbol.Tag, Categoria)
                If objCategoria.Descripcion.ToLower.Contains(cTexto) Then
                    lstCoincidencias.Add(nodoArbol)
                End If
                Me.FiltrarNodo(nodoArbol, cTexto, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' In collect mode it adds the node when the node itself matches, and adds the parent, not the
    ''' child, when a direct child matches; a parent can therefore be listed several times. In
    ''' remove mode it deletes only non-matching nodes that have no children.
    ''' </summary>
    Private Sub FiltrarNodo(ByVal nodo As TreeNode, ByVal cTexto$, ByVal blnEliminar As Boolean)
        Dim objCategoria As Categoria = CType(nodo.Tag, Categoria)

        If objCategoria.Descripcion.ToLower.Contains(cTexto) Then
            If Not blnEliminar Then
                lstCoincidencias.Add(nodo)
            End If
        Else
            If blnEliminar Then
                If nodo.Nodes.Count = 0 Then
                    nodo.Remove()
                End If
            End If
        End If

        If nodo.Nodes.Count > 0 Then
            ' Iterating over a copy lets Remove run inside the loop. A non-matching child that
            ' still had children when it was checked survives even if the recursion below then
            ' empties it.
            For Each nodoHijo As TreeNode In nodo.Nodes.Cast(Of TreeNode)().ToList()
                If nodoHijo IsNot Nothing Then
                    Dim objCategoriaHijo As Categoria = CType(nodoHijo.Tag, Categoria)
                    If objCategoriaHijo.Descripcion.ToLower.Contains(cTexto) Then
                        If Not blnEliminar Then
                            lstCoincidencias.Add(nodo)
                        End If
                    Else
                        If blnEliminar Then
                            If nodoHijo.Nodes.Count = 0 Then
                                nodoHijo.Remove()
                            End If
                        End If
                    End If
                    Me.FiltrarNodo(nodoHijo, cTexto, blnEliminar)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Focusing the box makes it the keyboard's target and turns it yellow; losing focus restores
    ''' the colour but keeps it as the target.
    ''' </summary>
    Private Sub txtBuscar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuscar.GotFocus
        Me.txtBusqueda = sender
        sender.BackColor = Color.Yellow
    End Sub


    Private Sub txtBuscar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBuscar.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub txtBuscar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBuscar.KeyPress
        ' Enter runs the same handler as the search button.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            Call cmdBuscar_Click(cmdBuscar, Nothing)
        End If

    End Sub

    Private Sub LimpiarControles()

        txtRespuestaCliente.Text = MSG1610
        txtRespuestaTexto.Text = MSG1610
        Me.lblPregunta.Text = MSG11374
        Me.lblNoEncontrado.Visible = False
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the answer, the search text and the tree; the listening and word-collection calls
    ''' exist only when Evranex_VB6 is defined at compile time.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.LimpiarControles()
        txtBuscar.Text = MSG1610
        trvEnlaces.Nodes.Clear()
#If Evranex_VB6 Then
        Me.IniciarEscucha()
        Me.MostrarColeccionPalabra2010(Evranex_VB6.InLenguage.English, Nothing)
#End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Hands the customer answer text to the shell as a process target, so the text is expected
        ' to be an address.
        If txtRespuestaCliente.Text.Length > 0 Then
            Dim strWebSite As String = txtRespuestaCliente.Text
            System.Diagnostics.Process.Start(strWebSite)
        End If
    End Sub


    Private Sub frmArbol_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        mobjInstancia = Nothing
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim direccion$ = MSG18139

        ' The address is MSG18139 followed by the parameters that cEnvioParametrosGet builds.
        direccion += Me.cEnvioParametrosGet()
        System.Diagnostics.Process.Start(direccion)
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub frmArbol_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Focusing txtBuscar on activation fires GotFocus, which sets txtBusqueda before any
        ' keyboard use.
        Dim blnEnfoque As Boolean = Me.txtBuscar.Focus
    End Sub


    Private Sub tmrBarra_Tick(sender As Object, e As EventArgs) Handles tmrBarra.Tick
        ' The bar cycles 0, 10, …, 100 and shows 100 for one tick before returning to 0.
        If pgBuscar.Value >= 100 Then
            pgBuscar.Value = 0
        Else
            pgBuscar.Value += 10
        End If
    End Sub


    Private Sub tmrLector_Tick(sender As Object, e As EventArgs) Handles tmrLectura.Tick
        ' For "Hola" it appends four letters over four ticks and disables itself on the fifth;
        ' reading again needs _numLetraLeer reset to 0.
        If _numLetraLeer <= Me.cTextoLeer.Length - 1 Then
            txtRespuestaTexto.AppendText(Me.cTextoLeer.Chars(_numLetraLeer))
            _numLetraLeer += 1
        Else
            tmrLectura.Enabled = False
        End If
    End Sub


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

    End Sub

    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick

        ' Each tick swaps Button4 between the highlight colour and the normal button colour, so it
        ' blinks.
        If Button4.BackColor = cColorTabla.ObtenerColor_Resalto Then
            Button4.BackColor = cColorTabla.ObtenercolorFondoBoton
        Else
            Button4.BackColor = cColorTabla.ObtenerColor_Resalto
        End If

    End Sub


    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        Me.lblNumVelocidad.Text = TrackBar1.Value
        ' The trackbar value becomes the reading interval in milliseconds, so a higher value reads
        ' more slowly.
        Me.tmrLectura.Interval = TrackBar1.Value
    End Sub

    ''' <summary>
    ''' A single handler serves every key of the on-screen keyboard.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button32.Click, Button33.Click, Button11.Click, Button13.Click, Button10.Click, Button14.Click, Button9.Click, Button15.Click, Button16.Click, Button17.Click, Button21.Click, Button22.Click, Button34.Click, Button35.Click, Button36.Click, Button23.Click, Button29.Click, Button30.Click, Button31.Click, Button12.Click, Button8.Click, Button7.Click, Button19.Click, Button20.Click, Button37.Click, Button18.Click
        EscribirTeclado(sender)
    End Sub


    Public Sub EscribirTeclado(tecla As Object)

        If Me.txtBusqueda IsNot Nothing Then

            ' When the whole text is selected, including the case of an empty box with no
            ' selection (0 = 0), the next key replaces the text; typing always continues at the
            ' end.
            If txtBusqueda.SelectionLength = txtBusqueda.Text.Length() Then
                txtBusqueda.Text = MSG1610
            End If
            txtBusqueda.SelectionStart = txtBusqueda.Text.Length()

            Dim btnTecla As Button = tecla
            Dim valor As Char
            Dim i As Integer

            ' A Tag longer than one character is a special key. MSG8365 maps to backspace (8),
            ' MSG5947 to space (32), and MSG2975 searches and hides the keyboard, leaving i at 0
            ' so that nothing is typed.
            If btnTecla.Tag.Length > 1 Then

                If btnTecla.Tag = MSG8365 Then
                    i = 8
                ElseIf btnTecla.Tag = MSG5947 Then
                    i = 32
                ElseIf btnTecla.Tag = MSG2975 Then
                    Call cmdBuscar_Click(cmdBuscar, Nothing)
                    PanelTeclado.Visible = False
                End If
            Else
                valor = btnTecla.Tag
                ' A one-character Tag such as "a" gives Asc 97, and Chr(97) is appended below.
                i = Asc(valor)
            End If
            ' Errors from the edits below are skipped until On Error GoTo 0.
            On Error Resume Next
            If txtBusqueda.ReadOnly = False Then
                ' Backspace on an empty box falls to the Else branch, where i = 8 blocks typing,
                ' so nothing changes.
                If i = 8 And Len(txtBusqueda.Text) > 0 Then
                    txtBusqueda.Text = txtBusqueda.Text.Substring(0, Len(txtBusqueda.Text) - 1)
                Else
                    If i <> 8 And i <> 13 And i <> 0 Then
                        txtBusqueda.Text = txtBusqueda.Text + Chr(i)
                    End If
                End If
                ' It is txtBuscar that is highlighted, whichever box txtBusqueda refers to.
                txtBuscar.BackColor = Color.Yellow
            End If
            On Error GoTo 0
        End If
    End Sub

    Private Sub btnMostrarTeclado_Click(sender As Object, e As EventArgs) Handles btnMostrarTeclado.Click
        If PanelTeclado.Visible Then
            PanelTeclado.Visible = False
        Else
            ' The keyboard opens over the tree's position.
            PanelTeclado.Location = trvEnlaces.Location
            PanelTeclado.Visible = True
        End If
    End Sub

    Private Sub ocultarcontroles(visible As Boolean)
        Me.Label2.Visible = visible
        lblPregunta.Visible = visible
        Me.TrackBar1.Visible = visible
        Me.lblNumVelocidad.Visible = visible
        txtRespuestaTexto.Visible = visible
        txtRespuestaCliente.Visible = visible
        Me.Label14.Visible = visible
        Me.Button2.Visible = visible
        trvEnlaces.Visible = visible
        Me.Button3.Visible = visible
        Me.LocucionVozTextoLectura.Visible = visible
    End Sub

    ''' <summary>
    ''' A visible keyboard hides the answer controls and shows the close caption; a hidden keyboard
    ''' shows them again with the F2 caption.
    ''' </summary>
    Private Sub PanelTeclado_VisibleChanged(sender As Object, e As EventArgs) Handles PanelTeclado.VisibleChanged
        If PanelTeclado.Visible = False Then
            btnMostrarTeclado.Text = TeclasF2
        Else
            btnMostrarTeclado.Text = TeclasCerrar
        End If
        Me.ocultarcontroles(Not PanelTeclado.Visible)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim url = "http://www.sitio.example/legal/Exvictis.html"
        Dim parameters = "width=500,height=250,toolbar=no,status=yes,menubar=no,location=no"
        ' The size string is passed as the started process's arguments, not interpreted by this
        ' form.
        Dim webpage = New System.Diagnostics.ProcessStartInfo(url, parameters)
        webpage.WindowStyle = ProcessWindowStyle.Normal
        System.Diagnostics.Process.Start(webpage)

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim url = "http://www.sitio.example/legal/Exvictis.html"
        Dim parameters = "width=500,height=250,toolbar=no,status=yes,menubar=no,location=no"
        Dim webpage = New System.Diagnostics.ProcessStartInfo(url, parameters)
        webpage.WindowStyle = ProcessWindowStyle.Normal
        ' Same as Button5, except that the started process is kept in a local variable.
        Dim objProceso As Process = Process.Start(webpage)

    End Sub


End Class
