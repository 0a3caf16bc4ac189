' Loads the article list shown in gridProductos and builds a touch panel of supplier buttons that
' filters that list. Each article loader picks one of two query paths, depending on whether any of
' the four VentaOn modules is active. On the VentaOn path, a second query is filled into the same
' Articulos table, and a pass then rewrites C_ARTICULO on rows whose TABLA value is non-empty. The
' resulting table is bound to both gridProductos and Bs_proveedores. CargarPanelProveedores builds
' an "all" button followed by one ObjetoPanel per supplier row, wiring each to
' ClickEnBtnProveedorPanel, which turns the pressed button into a code for Filtrar_DataGridView.
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

#Region "Declaraciones globales"
    ''' <summary>
    ''' Receives the same Articulos DataTable that the grid is bound to, and is replaced on each
    ''' load.
    ''' </summary>
    Private Bs_proveedores As BindingSource

#End Region
#Region "Metodos privados"

    Private Sub CargarDatos_ListaArticulos()

        ' If any one of the four VentaOn modules is active, the two-query path runs; otherwise a
        ' single query fills the table.
        If modulos_activos.Contains(Constantes.Modulos.VentaOn1) Or modulos_activos.Contains(Constantes.Modulos.VentaOn2) Or modulos_activos.Contains(Constantes.Modulos.VentaOn3) Or modulos_activos.Contains(Constantes.Modulos.VentaOn4) Then
            Dim sQuery As String = Consulta_ListaArticulos
            Dim dSet As DataSet = New DataSet
            Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            dSet.Reset()
            Dim num As Integer = adapter.Fill(dSet, Constantes.Tablas.Articulos)

            ' Runs only over rows from the first query, because the second fill happens
            ' afterwards. The CerosIzq result replaces C_ARTICULO unless its length equals
            ' Articulo_Parametro4_Caracteres, in which case the existing C_ARTICULO is kept.
            For Each ar As DataRow In dSet.Tables(Constantes.Tablas.Articulos).Rows
                Dim temp As String = CerosIzq(ar(Constantes.Campos.Varios.codigo))
                ar(Constantes.Campos.Articulos.C_ARTICULO) = IIf(temp.Length = Constantes.ObroRio.Longitudes.Articulo_Parametro4_Caracteres, ar(Constantes.Campos.Articulos.C_ARTICULO), temp)
            Next
            sQuery = Consulta_ListaArticulosVentaOn

            adapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            ' Fills under the same table name, so these rows go into the table that already holds
            ' the first query's rows and appear in the same grid.
            adapter.Fill(dSet, Constantes.Tablas.Articulos)
            ' Visits every row in the table, but only rows with a non-empty TABLA value get
            ' C_ARTICULO rewritten. The new code is codigo_web when referencia is not null,
            ' otherwise nombre; if both are empty, C_ARTICULO becomes "".
            For Each fila As DataRow In dSet.Tables(Constantes.Tablas.Articulos).Rows
                If fila(Constantes.Campos.Varios.TABLA).ToString().Length > Constantes.ObroRio.Datos.NumCero Then
                    Dim texto As String = ""
                    texto = IIf(IsDBNull(fila(Constantes.Campos.VentaOn.referencia)), "", fila(Constantes.Campos.VentaOn.codigo_web))
                    If texto.Length = Constantes.ObroRio.Datos.NumCero Then texto = fila(Constantes.Campos.VentaOn.nombre)
                    fila(Constantes.Campos.Articulos.C_ARTICULO) = IIf(texto.Length = Constantes.ObroRio.Datos.NumCero, "", texto)
                End If
            Next
            ' Grid and Bs_proveedores share one DataTable instance, so changes made to it through
            ' either one show in both.
            gridProductos.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
            Bs_proveedores.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
        Else
            Dim sQuery As String
            sQuery = Consulta_ListaArticulosSinVentaOn
            Dim dSet As DataSet = New DataSet
            Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            dSet.Reset()
            Dim num As Integer = adapter.Fill(dSet, Constantes.Tablas.Articulos)
            gridProductos.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
            Bs_proveedores.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
        End If
    End Sub

    Private Sub CargarDatos_ListaArticulosFiltrados()

        ' Doubling quotes keeps the typed text inside the SQL string literals instead of ending
        ' them early; for example, O'Brien becomes O''Brien.
        Dim texto_buscar As String = ct_buscar_c.Text.Replace("'", "''")
        If modulos_activos.Contains(Constantes.Modulos.VentaOn1) Or modulos_activos.Contains(Constantes.Modulos.VentaOn2) Or modulos_activos.Contains(Constantes.Modulos.VentaOn3) Or modulos_activos.Contains(Constantes.Modulos.VentaOn4) Then
            ' The search text is spliced between Consulta_ListaArticulosFiltro and
            ' Consulta_ListaArticulosOrden. So the first must end inside an open like pattern, and
            ' the second must close the last pattern.
            Dim sQuery As String = Consulta_ListaArticulosFiltro & texto_buscar &
                    "*'" & " OR " & Constantes.Campos.Articulos.N_PRECIO & " like '*" & texto_buscar &
                    "*' OR " & Constantes.Campos.Articulos.C_ARTICULO & " like '*" & texto_buscar & Consulta_ListaArticulosOrden
            Dim dSet As DataSet = New DataSet
            Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            dSet.Reset()
            Dim num As Integer = adapter.Fill(dSet, Constantes.Tablas.Articulos)

            ' Same code adjustment as in CargarDatos_ListaArticulos, and again it only reaches
            ' rows from the first query.
            For Each ar As DataRow In dSet.Tables(Constantes.Tablas.Articulos).Rows
                Dim temp As String = CerosIzq(ar(Constantes.Campos.Varios.codigo))
                ar(Constantes.Campos.Articulos.C_ARTICULO) = IIf(temp.Length = Constantes.ObroRio.Longitudes.Articulo_Parametro4_Caracteres, ar(Constantes.Campos.Articulos.C_ARTICULO), temp)
            Next
            ' Builds the VentaOn rows with the same column names as the article rows, so Fill
            ' appends them into the same table. C_ARTICULO starts as the literal 'VentaOn', prices
            ' and VAT type are 0, and TABLA gets a fixed non-empty literal, so every row from this
            ' query passes the check in the loop below. Both referencia and codigo_web come from
            ' CODARTICULO.
            sQuery = "SELECT 'VentaOn' as " & Constantes.Campos.Articulos.C_ARTICULO &
                    ", " & Constantes.Campos.Articulos.C_ARTICULO &
                    " as " & Constantes.Campos.Articulos.D_ARTICULO &
                    " ,0 as " & Constantes.Campos.Articulos.N_PRECIO &
                    " ,0 as " & Constantes.Campos.Varios.IMPORTE &
                    " ,0 as " & Constantes.Campos.Articulos.N_TIPO_IVA &
                    " ,'" & Constantes.Campos.Articulos.C_ARTICULO & "_' AS " & Constantes.Campos.Varios.TABLA &
                    ", CODARTICULO AS " & Constantes.Campos.VentaOn.referencia & ", DESCRIP AS " & Constantes.Campos.VentaOn.nombre & ", CODARTICULO AS " & Constantes.Campos.VentaOn.codigo_web &
                    " FROM " & Constantes.Tablas.Articulos & " WHERE CODARTICULO Is Not Null AND (" & Constantes.Campos.Articulos.D_ARTICULO & " like '*" & texto_buscar & "*'" &
                    " OR " & Constantes.Campos.Articulos.N_PRECIO & " like '*" & texto_buscar & "*'" &
                  " OR " & Constantes.Campos.Articulos.C_ARTICULO & " like '*" & texto_buscar & "*') ORDER BY " & Constantes.Campos.Varios.TABLA

            adapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            num = adapter.Fill(dSet, Constantes.Tablas.Articulos)
            ' For rows from the query above, the WHERE clause ensures CODARTICULO is not null, so
            ' referencia is not DBNull and C_ARTICULO becomes the CODARTICULO value. Only when
            ' that value is an empty string does the description in nombre take its place.
            For Each fila As DataRow In dSet.Tables(Constantes.Tablas.Articulos).Rows
                If fila(Constantes.Campos.Varios.TABLA).ToString().Length > Constantes.ObroRio.Datos.NumCero Then
                    Dim texto As String = ""
                    texto = IIf(IsDBNull(fila(Constantes.Campos.VentaOn.referencia)), "", fila(Constantes.Campos.VentaOn.codigo_web))
                    If texto.Length = Constantes.ObroRio.Datos.NumCero Then texto = fila(Constantes.Campos.VentaOn.nombre)
                    fila(Constantes.Campos.Articulos.C_ARTICULO) = IIf(texto.Length = Constantes.ObroRio.Datos.NumCero, "", texto)
                End If
            Next
            gridProductos.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
            Bs_proveedores.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
        Else
            Dim sQuery As String
            ' Without VentaOn, only articles with a description are listed, IMPORTE is fixed at 0
            ' and rows are ordered by description. No code rewriting follows.
            sQuery = "SELECT " & Constantes.Campos.Articulos.C_ARTICULO & "," & Constantes.Campos.Articulos.D_ARTICULO & "," & Constantes.Campos.Articulos.N_PRECIO & ",0 As " & Constantes.Campos.Varios.IMPORTE & "," & Constantes.Campos.Articulos.N_TIPO_IVA & " " &
            "FROM " & Constantes.Tablas.Articulos & " " &
            "WHERE " & Constantes.Campos.Articulos.D_ARTICULO & " Is Not Null AND (" & Constantes.Campos.Articulos.D_ARTICULO & " like '*" & texto_buscar & "*' " &
            "OR " & Constantes.Campos.Articulos.N_PRECIO & " like '*" & texto_buscar & "*' " &
            "OR " & Constantes.Campos.Articulos.C_ARTICULO & " like '*" & texto_buscar & "*') " &
            "ORDER BY " & Constantes.Campos.Articulos.D_ARTICULO
            Dim dSet As DataSet = New DataSet
            Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(sQuery, bd_empresa)
            dSet.Reset()
            Dim num As Integer = adapter.Fill(dSet, Constantes.Tablas.Articulos)
            gridProductos.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
            Bs_proveedores.DataSource = dSet.Tables(Constantes.Tablas.Articulos)
        End If
    End Sub

    Private Sub CargarPanelProveedores()

        ' num counts the buttons already created, including the leading "all" button. So the first
        ' supplier without a colour of its own gets column index 1.
        Dim num = 0
        Dim elementos As New List(Of Object)
        Dim reader As DataTableReader = conexion_bd.ConsultaBD_DataTableReader(Consulta_ProveedorEnPanel)
        ' num grows by 1 for each button, so num Mod MIS_PANELTACTIL_MAX_BTN_ROW cycles through
        ' the columns; with 4, the values 0, 1, 2, 3 repeat.
        Dim col_ind = (num) Mod Constantes.MIS_PANELTACTIL_MAX_BTN_ROW
        Dim color_ = ColorSegunColumna(col_ind)
        ' The first button carries no supplier. Its Valor is set to the traspasoTodosFamilias
        ' object, which ClickEnBtnProveedorPanel recognises by reference.
        objpanel_Prov = CrearObjetoPanelProveedores(Nothing, color_, Constantes.titulo_general_panel_prov)

        objpanel_Prov.Valor = Constantes.traspasoTodosFamilias
        AddHandler objpanel_Prov.ClickBoton, AddressOf ClickEnBtnProveedorPanel
        elementos.Add(objpanel_Prov)

        num += 1

        While reader.Read()

            'si el proeveedor tiene color asignado
            If reader(Constantes.Campos.Proveedor.n_color).ToString().Length > Constantes.ObroRio.Datos.NumCero Then
                color_ = System.Drawing.Color.FromArgb(Constantes.MIS_PANELTACTIL_A, System.Drawing.Color.FromArgb(reader(Constantes.Campos.Proveedor.n_color)))
            Else
                col_ind = (num) Mod Constantes.MIS_PANELTACTIL_MAX_BTN_ROW
                color_ = ColorSegunColumna(col_ind)
            End If

            Dim nuevo_proveedor As New Proveedor(reader(Constantes.Campos.Varios.codigo).ToString(), reader(Constantes.Campos.Varios.descripcion).ToString(),
                                                 reader(Constantes.Campos.Proveedor.nombre_corto).ToString(), reader(Constantes.Campos.Proveedor.color).ToString(), reader(Constantes.Campos.Articulos.C_ARTICULO).ToString())

            ' objpanel_Prov is overwritten on each pass and ends up holding the last button
            ' created. The elementos list keeps all of them, in reader order, after the "all"
            ' button.
            objpanel_Prov = CrearObjetoPanelProveedores(nuevo_proveedor, color_, reader(Constantes.Campos.Varios.descripcion))
            objpanel_Prov.Valor = nuevo_proveedor
            AddHandler objpanel_Prov.ClickBoton, AddressOf ClickEnBtnProveedorPanel
            elementos.Add(objpanel_Prov)
            num += 1
        End While
        ' The panel receives the whole list at once after the reader is exhausted; with no
        ' supplier rows, it still shows the "all" button.
        panelProveedores.MostrarLista(elementos)

    End Sub

    ''' <summary>
    ''' Returns Object, although it builds an ObjetoPanel. The label colour follows lblTitulo so the
    ''' buttons match the form's title, while visibility, alignment, image mode, font size and
    ''' style, and anchor come from Parametros.PanelProveedores.
    ''' </summary>
    Private Function CrearObjetoPanelProveedores(ByVal valor As Object, ByVal color_boton As System.Drawing.Color, ByVal texto As String) As Object
        Dim objpanel_ As New PanelTactil.ObjetoPanel
        objpanel_.VisibleLabel = Parametros.PanelProveedores.visible_label
        objpanel_.ColorBoton = color_boton
        objpanel_.AlineacionTextoLabel = Parametros.PanelProveedores.alineacion_label
        objpanel_.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_.ModoTamañoImagenPictureBox = Parametros.PanelProveedores.modo_tamaño_imagen
        objpanel_.FuenteTextoBoton = New Font(Constantes.ObroRio.Fonts.Arial, Parametros.PanelProveedores.tamano_fuente, Parametros.PanelProveedores.estilo_fuente)
        objpanel_.TextoBoton = texto
        objpanel_.Anchor = Parametros.PanelProveedores.anchor
        objpanel_.Valor = valor
        Return objpanel_
    End Function

    ''' <summary>
    ''' Maps a column index to one of four fixed colours. Any value that matches none of the four
    ''' constants falls through Case Else, and the function returns the default Color structure.
    ''' </summary>
    Private Function ColorSegunColumna(ByVal columna As Object) As System.Drawing.Color

        Select Case columna
            Case Constantes.MIS_PANELTACTIL_COLUMNA_1
                Return System.Drawing.Color.Aquamarine
            Case Constantes.MIS_PANELTACTIL_COLUMNA_2
                Return System.Drawing.Color.Khaki
            Case Constantes.MIS_PANELTACTIL_COLUMNA_3
                Return System.Drawing.Color.Coral
            Case Constantes.MIS_PANELTACTIL_COLUMNA_4
                Return System.Drawing.Color.Beige
            Case Else
        End Select
    End Function


    Private Sub ClickEnBtnProveedorPanel(ByVal sender As Object, ByVal objeto As Object)
        Dim objeto_panel As New PanelTactil.ObjetoPanel
        objeto_panel = CType(objeto, PanelTactil.ObjetoPanel)
        Dim codigoProveedor As String
        ' Is compares references, which matches only the exact traspasoTodosFamilias object
        ' assigned to the "all" button in CargarPanelProveedores. Any other Valor is cast to
        ' Proveedor.
        If objeto_panel.Valor Is Constantes.traspasoTodosFamilias Then
            codigoProveedor = Constantes.codigo_todos_proveedores
        Else
            Dim p As Proveedor = CType(objeto_panel.Valor, Proveedor)
            codigoProveedor = p.codigo
        End If
        ' Passes the chosen supplier code, or codigo_todos_proveedores for the "all" button,
        ' together with the C_FAMILIA field name to Filtrar_DataGridView.
        Dim j = Filtrar_DataGridView(Campos.Familia.C_FAMILIA, codigoProveedor)
    End Sub

#End Region


End Class
