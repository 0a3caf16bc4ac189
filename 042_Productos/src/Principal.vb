' Helpers for a product-maintenance screen backed by a local Access database file or by the
' connection held by ConexionBD. Most methods run one SQL query. Some read the result through
' ConexionBD's DataTableReader calls. Others fill a DataSet with an OleDbDataAdapter and bind its
' table to a ComboBox, a DataGridView and a BindingSource. The grid loaders must run before the
' filter and search helpers, which work on the BindingSource or grid those loaders populated. The
' barcode add and delete routines write through ConexionBD and then reload the barcode grid;
' darcodigo proposes the next product code and barcode. The nested classes are read-only holders
' for supplier, section and publisher data.
Imports System.ComponentModel
Imports Utilidades
Imports PanelTactil
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Imports Buscar
Imports BotonAyuda
Imports Recuperar
Imports Avisos
Imports ConfRegional


Public Class Principal

    ''' <summary>
    ''' Builds an ACE 12.0 OLE DB connection string for Ficheros\bd.mdb under the application's
    ''' startup folder and returns the connection without opening it, so the caller must Open and
    ''' later close or dispose it.
    ''' </summary>
    Public Function AbroConexionInformes() As OleDbConnection
        Dim con As OleDbConnection = Nothing
        Dim accessConnectionString As String

        accessConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Jet OLEDB:Database Locking Mode=1;Persist Security Info=False;" & _
       "Data Source=" & Application.StartupPath & "\Ficheros\bd.mdb;"
        con = New OleDbConnection(accessConnectionString)

        Return con
    End Function

    ''' <summary>
    ''' Builds no connection string of its own; it hands back the OleDbConnection kept in the
    ''' _conexion field of the object that ConexionBD.AbrirConexion returns.
    ''' </summary>
    Public Function ObtenerConexionManual() As OleDbConnection
        Dim con As OleDbConnection = Nothing
        Dim bd As ConexionBD = ConexionBD.AbrirConexion
        con = bd._conexion

        Return con
    End Function
    ''' <summary>
    ''' Returns an upper-case database name. It starts from the file-name part of DataSource, so
    ''' "C:\App\Ficheros\bd.mdb" gives "bd.mdb", which becomes "BD.MDB". For Jet or ACE providers it
    ''' uses con.Database instead.
    ''' </summary>
    Public Function obtenerNombreBD(ByVal con As OleDbConnection) As String
        Dim nombre As String = ""

        nombre = Split(System.IO.Path.GetFileName(con.DataSource), "\")(0)

        ' The provider test lower-cases the connection string first, so "Provider=Microsoft.ACE"
        ' and "provider=microsoft.ace" are treated alike.
        If LCase(con.ConnectionString).Contains("provider=microsoft.jet") Or _
            LCase(con.ConnectionString).Contains("provider=microsoft.ace") Then
            nombre = con.Database
        End If

        Return UCase(nombre)
    End Function


    ''' <summary>
    ''' Resets both outputs, then reads only the first row of DatosPrincipales. nomtienda is filled
    ''' only when Tipo_Programa equals one of the two known program codes; a NULL, empty or unknown
    ''' type leaves it empty. Every branch leaves migracion at False.
    ''' </summary>
    Public Sub CargarDatosMigracion(ByVal bd As ConexionBD, ByRef nomtienda As String, ByRef migracion As String)
        nomtienda = ""
        migracion = False

        Dim dtrMigracion As DataTableReader

        dtrMigracion = bd.ConsultaBD_DataTableReader("Select NomTienda,Tipo_Programa FROM DatosPrincipales")
        If dtrMigracion.Read Then
            ' The DBNull test has to come before the string comparisons below, because comparing a
            ' DBNull value with a string would throw.
            If IsDBNull(dtrMigracion("Tipo_Programa")) Then
                migracion = False
                nomtienda = ""
            Else
                If dtrMigracion("Tipo_Programa") = "" Then
                    migracion = False
                    nomtienda = ""
                End If

                If dtrMigracion("Tipo_Programa") = PrincipalTPV.CODPROGRAMA Then
                    migracion = False
                    nomtienda = dtrMigracion("NomTienda")
                End If
                If dtrMigracion("Tipo_Programa") = PrincipalBar.CODPROGRAMA Then
                    migracion = False
                    nomtienda = dtrMigracion("NomTienda")
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs three independent queries that reuse one reader variable. Each ByRef output is written
    ''' only when its query returns a row, so when a table is empty the caller's previous value
    ''' survives.
    ''' </summary>
    Public Sub CargarDatosIniciales(ByVal bd As ConexionBD, ByVal idTerminal As String, ByRef NumDecimales As Integer,
                                    ByRef SegundoImpuesto As Boolean, ByRef NomPrimerImpuesto As String,
                                    ByRef EmpleadoQueAbrioPrograma As Long)
        Dim dtrDecimales As DataTableReader
        dtrDecimales = bd.ConsultaBD_DataTableReader("select NumeroDecimales from DatosEmpresa")
        If dtrDecimales.Read Then
            ' A NULL NumeroDecimales falls back to 2 decimals; otherwise the stored value is used
            ' as is.
            NumDecimales = IIf(IsDBNull(dtrDecimales("NumeroDecimales")), 2, dtrDecimales("NumeroDecimales"))
        End If

        dtrDecimales = bd.ConsultaBD_DataTableReader("select SegundoIvaVisible,NomPrimerImpuesto from DatosEmpresa")
        If dtrDecimales.Read Then
            SegundoImpuesto = dtrDecimales("SegundoIvaVisible")
            ' A NULL first-tax name falls back to the label "IVA". SegundoIvaVisible is copied
            ' straight into the Boolean output.
            NomPrimerImpuesto = IIf(IsDBNull(dtrDecimales("NomPrimerImpuesto")), "IVA", dtrDecimales("NomPrimerImpuesto"))
        End If

        ' idTerminal is concatenated into the WHERE clause without quotes, so it must be numeric
        ' text. The join returns the employee code recorded as having opened that terminal's till.
        dtrDecimales = bd.ConsultaBD_DataTableReader("Select Codigo From Empleados Inner Join Cajas ON Empleados.Codigo=Cajas.CodEmpleadoAbierto " &
                                                     "WHERE Cajas.Identificador=" & idTerminal & ";")
        If dtrDecimales.Read Then
            EmpleadoQueAbrioPrograma = dtrDecimales("Codigo")
        End If

    End Sub


    Public Function Filtrar_DataGridView(ByVal seccion As String, ByVal proveedor As String, ByVal BindingSource As BindingSource, ByVal DataGridView As DataGridView) As Integer
        If (BindingSource.DataSource Is Nothing) Then
            Return 0
        Else
            Try
                Dim filtro As String = String.Empty
                If seccion <> "Todos" Then
                    ' Codes are inserted unquoted into the filter expression, so section and
                    ' supplier must be numeric codes; for example section 4 gives "Seccion = 4".
                    filtro = "Seccion = " & seccion
                End If
                If proveedor <> "Todos" Then
                    filtro = "Proveedor = " & proveedor
                End If
                BindingSource.Filter = filtro
                DataGridView.DataSource = BindingSource.DataSource

                Return BindingSource.Count

            Catch ex As Exception
                MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly, Nothing)
            End Try

        End If
        Return 0
    End Function


    Public Function FiltrarLibro_DataGridView(ByVal editorial As String, ByVal proveedor As String, ByVal BindingSource As BindingSource, ByVal DataGridView As DataGridView) As Integer
        If (BindingSource.DataSource Is Nothing) Then
            Return 0
        Else
            Try
                Dim filtro As String = String.Empty
                If editorial <> "Todos" Then
                    filtro = "Editorial = " & editorial
                End If
                If proveedor <> "Todos" Then
                    ' " AND " is added only when an editorial condition already exists, so a
                    ' supplier-only filter starts cleanly with "Proveedor = ".
                    If filtro <> String.Empty Then filtro = filtro & " AND "
                    filtro = filtro & "Proveedor = " & proveedor
                End If
                BindingSource.Filter = filtro
                DataGridView.DataSource = BindingSource.DataSource

                Return BindingSource.Count

            Catch ex As Exception
                Dim result As MsgBoxResult
                result = MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly, Nothing)
            End Try

        End If
        Return 0
    End Function


    ''' <summary>
    ''' Loads every section into the combo, showing the name and keeping Codigo as the value.
    ''' Bloquear is False while the combo is being bound and True afterwards, so a caller passing
    ''' its own flag can tell selection events raised during binding from user choices.
    ''' </summary>
    Public Sub CargarComboSecciones(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False


        ' Sorting on UCase(NombreSeccion) makes the order case-insensitive in the combo.
        sql = "select Codigo, NombreSeccion as Seccion from Secciones ORDER BY UCase(NombreSeccion) ASC"
        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Secciones")
        comboBox.DataSource = ds.Tables("Secciones")
        comboBox.DisplayMember = "Seccion"
        comboBox.ValueMember = "Codigo"
        ' Selecting index 0 needs at least one row; with an empty Secciones table, setting this
        ' index raises an exception before Bloquear is set back to True.
        comboBox.SelectedIndex = 0

        Bloquear = True

    End Sub


    ''' <summary>
    ''' Same pattern as CargarComboSecciones for seasons, also sorted case-insensitively through
    ''' UCase. It needs at least one row for SelectedIndex = 0.
    ''' </summary>
    Public Sub CargarComboTemporadas(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select Codigo,Temporada From Temporadas ORDER BY UCase(Temporada) ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Temporada")
        comboBox.DataSource = ds.Tables("Temporada")
        comboBox.DisplayMember = "Temporada"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub


    ''' <summary>
    ''' Authors use Id aliased as Codigo, so every lookup combo in this class uses the same
    ''' ValueMember name. The list is sorted on the raw Autor column.
    ''' </summary>
    Public Sub CargarComboAutores(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select Id As Codigo,Autor From Autor ORDER BY Autor ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Autores")
        comboBox.DataSource = ds.Tables("Autores")
        comboBox.DisplayMember = "Autor"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub

    ''' <summary>
    ''' Same pattern for publishers, with Id aliased as Codigo; it needs at least one row for
    ''' SelectedIndex = 0.
    ''' </summary>
    Public Sub CargarComboEditoriales(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select Id As Codigo,Editorial From Editorial ORDER BY Editorial ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Editoriales")
        comboBox.DataSource = ds.Tables("Editoriales")
        comboBox.DisplayMember = "Editorial"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub

    ''' <summary>
    ''' Same pattern for genres, with Id aliased as Codigo and sorted on Genero.
    ''' </summary>
    Public Sub CargarComboGeneros(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select Id As Codigo,Genero From Genero ORDER BY Genero ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Generos")
        comboBox.DataSource = ds.Tables("Generos")
        comboBox.DisplayMember = "Genero"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub

    ''' <summary>
    ''' Same pattern for languages, with Id aliased as Codigo and sorted on Lengua.
    ''' </summary>
    Public Sub CargarComboLenguas(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select Id As Codigo,Lengua From Lengua ORDER BY Lengua ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Lenguas")
        comboBox.DataSource = ds.Tables("Lenguas")
        comboBox.DisplayMember = "Lengua"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub
    ''' <summary>
    ''' Suppliers keep their key in CodProveedor, which is aliased to Codigo to match the other
    ''' combos; the text shown is RazonSocial.
    ''' </summary>
    Public Sub CargarComboProveedores(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        Dim cont As Integer

        Bloquear = False

        sql = "Select CodProveedor As Codigo,RazonSocial From Proveedores ORDER BY RazonSocial ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        cont = da.Fill(ds, "Proveedores")
        comboBox.DataSource = ds.Tables("Proveedores")
        comboBox.DisplayMember = "RazonSocial"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub

    ''' <summary>
    ''' Same pattern for brands. The row count from Fill is not kept here, unlike in the sibling
    ''' loaders.
    ''' </summary>
    Public Sub CargarComboMarcas(ByVal con As OleDbConnection, ByVal comboBox As ComboBox, ByRef Bloquear As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet

        Bloquear = False

        sql = "Select Id As Codigo,Marca From Marcas ORDER BY Marca ASC"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        da.Fill(ds, "Marcas")
        comboBox.DataSource = ds.Tables("Marcas")
        comboBox.DisplayMember = "Marca"
        comboBox.ValueMember = "Codigo"
        comboBox.SelectedIndex = 0

        Bloquear = True
    End Sub

    ''' <summary>
    ''' Chooses one SQL statement by product family and binds the result to both the grid and the
    ''' BindingSource that the filter helpers use. The checks run in sequence, so a later flag
    ''' overrides an earlier one: Papeleria beats Panaderia, and Panaderia beats textil. With no
    ''' flag set, the plain Productos query is used.
    ''' </summary>
    Public Sub cargarGridProductos(ByVal con As OleDbConnection, ByRef grid As DataGridView, ByRef bindingsource As BindingSource, ByVal textil As Boolean, ByVal generico As Boolean, Optional ByVal Panaderia As Boolean = False, Optional ByVal Papeleria As Boolean = False, Optional ByVal eslibro As Boolean = False)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet


        sql = "select Codigo as Codigo, Descripcion as Descripcion, IVA as IVA, Precio as Precio,cste as CosteHIdr, " & _
        "Seccion as Seccion, Proveedor as Proveedor from Productos"

        If textil Then
            If generico Then
                sql = "select Codigo as Codigo, DescripcionC as Modelo, DescripcionT as Talla, " & _
                    "DescripcionV as Varios, IVA as IVA, PVP as PVP,cste as CosteHIdr, " & _
                    "Seccion as Seccion, Proveedor as Proveedor, Tempo from ProductosTextil"
            Else
                ' Non-generic textile rows come from ProductosTextil joined to Productos on
                ' CodProductoTextil, so only textile codes with at least one matching product
                ' appear.
                sql = "Select ProductosTextil.Codigo as Codigo, Productos.Descripcion As Modelo,desctalla as Talla, Productos.IVA," & _
                "Productos.PVP,cste as CosteHIdr, Productos.Seccion, Productos.Proveedor, ProductosTextil.Tempo from ProductosTextil INNER JOIN Productos ON " & _
                "ProductosTextil.Codigo = Productos.CodProductoTextil"
            End If
        End If

        ' The bakery query ignores the textil and generico flags entirely; it lists every
        ' ProductosPanaderia row with its cost-related columns.
        If Panaderia Then
            sql = "Select Codigo as Codigo,DescripcionPa as Titulo,descripcion as Descripcion, Precio as PVP, Iva, ProductosPanaderia.CodigoIdeal, Costeproductobonificacion as CosteHIdr, cCoste, " & _
       "Seccion as Seccion, Proveedor as Proveedor,cMerma,cingredientes,cCambiando,cCongelado,cCongelador,cPreparar from ProductosPanaderia"
        End If

        ' Inside stationery mode, generico is tested before eslibro, so passing both gives the
        ' generic list rather than the book list.
        If Papeleria Then
            If generico Then
                sql = "Select Codigo as Codigo," & _
                              "DescLibro as Titulo," & _
                              "DescLibro2 as Descripcion," & _
                              "IVAProductosPapeleriaTPV.IVA as IVA," & _
                              "PvpProductosPapeleria.PvP as PVP," & _
                              "PvpProductosPapeleria.Coste as CosteHIdr," & _
                              "PvpProductosPapeleria.Seccion as Seccion," & _
                              "PvpProductosPapeleria.Proveedor as Proveedor " & _
                          "From PvpProductosPapeleria " & _
                          "Inner Join IVAProductosPapeleriaTPV On PvpProductosPapeleria.IdIVA = IVAProductosPapeleriaTPV.Id " & _
                          "Order By PvpProductosPapeleria.DescLibro2 ASC"
            ElseIf eslibro Then
                ' Access requires each extra INNER JOIN to be wrapped in parentheses, as done
                ' here. Because the author join is INNER, books whose Codautor has no matching
                ' Autor row are left out.
                sql = "SELECT PvpProductosPapeleria.Codigo as Codigo," & _
                              "PvpProductosPapeleria.DescLibro as Titulo," & _
                              "PvpProductosPapeleria.DescLibro2 as Descripcion," & _
                              "PvpProductosPapeleria.Codautor As Cod," & _
                              "Autor.Autor," & _
                              "PvpProductosPapeleria.Editorial As Editorial," & _
                              "PvpProductosPapeleria.Isbn," & _
                              "IVAProductosPapeleriaTPV.IVA as IVA," & _
                              "PvpProductosPapeleria.PvP AS PVP," & _
                              "PvpProductosPapeleria.Coste AS CosteHIdr," & _
                              "PvpProductosPapeleria.Seccion AS SECCION," & _
                              "PvpProductosPapeleria.Proveedor AS PROVEEDOR " & _
                              "FROM ((PvpProductosPapeleria " & _
                              "INNER JOIN IVAProductosPapeleriaTPV " & _
                              "ON PvpProductosPapeleria.IdIVA = IVAProductosPapeleriaTPV.Id) " & _
                              "INNER JOIN Autor " & _
                              "ON PvpProductosPapeleria.Codautor = Autor.Id) " & _
                              "ORDER BY PvpProductosPapeleria.DescLibro2 ASC"
            Else
                sql = "Select Codigo as Codigo," & _
                              "DescLibro as Titulo," & _
                              "DescLibro2 as Descripcion," & _
                              "IVAProductosPapeleriaTPV.IVA as IVA," & _
                              "PvpProductosPapeleria.PvP as PVP," & _
                              "PvpProductosPapeleria.Coste as CosteHIdr," & _
                              "PvpProductosPapeleria.Seccion as Seccion," & _
                              "PvpProductosPapeleria.Proveedor as Proveedor, " & _
                              "PvpProductosPapeleria.TallaColor," & _
                              "PvpProductosPapeleria.CodigoBase " & _
                              "From PvpProductosPapeleria " & _
                              "INNER Join IVAProductosPapeleriaTPV On PvpProductosPapeleria.IdIVA = IVAProductosPapeleriaTPV.Id " & _
                        "Order By PvpProductosPapeleria.DescLibro2 ASC"
            End If

        End If

        ' The table is named "datos" whichever query ran. The grid and the BindingSource share
        ' that one DataTable.
        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        da.Fill(ds, "datos")
        grid.DataSource = ds.Tables("datos")
        bindingsource.DataSource = ds.Tables("datos")

        ' The loop stops at Columns.Count - 4, so the last three columns keep their default
        ' visibility. With 10 columns, indexes 0 to 6 are processed and 7 to 9 are left as bound.
        For i = 0 To grid.Columns.Count - 4
            grid.Columns(i).Visible = False

            If textil And generico = True Then
                If LCase(grid.Columns(i).Name) = "descripcionT" = True Or _
                    LCase(grid.Columns(i).Name) = "descripcionV" = True Then
                    grid.Columns(i).Visible = False
                End If

            Else
                ' Column names are lower-cased before comparison, so the SQL aliases match in
                ' lower case, for example CosteHIdr becomes "costehidr". Any processed column not
                ' in this list stays hidden.
                If LCase(grid.Columns(i).Name) = "codigo" = True Or
                    LCase(grid.Columns(i).Name) = "descripcion" = True Or
                    LCase(grid.Columns(i).Name) = "modelo" = True Or
                    LCase(grid.Columns(i).Name) = "descripcionc" = True Or
                    LCase(grid.Columns(i).Name) = "pvp" = True Or
                    LCase(grid.Columns(i).Name) = "costehidr" = True Or
                    LCase(grid.Columns(i).Name) = "iva" = True Or
                    LCase(grid.Columns(i).Name) = "seccion" = True Or
                    LCase(grid.Columns(i).Name) = "proveedor" = True Or
                    LCase(grid.Columns(i).Name) = "codproductotextil" = True Or
                    LCase(grid.Columns(i).Name) = "tempo" = True Then

                    grid.Columns(i).Visible = True

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists stationery products whose EsLibro flag equals esLibro. The Boolean is concatenated as
    ''' True or False, which Access SQL accepts as a literal.
    ''' </summary>
    Public Sub cargarGridPapeleria(ByVal con As OleDbConnection, ByRef grid As DataGridView, ByRef bindingsource As BindingSource, ByVal esLibro As Boolean)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet


        sql = "select Codigo as Codigo," &
                      "DescLibro as Titulo," &
                      "DescLibro2 as Descripcion," &
                      "iva as IVA," &
                      "pvp as PVP," &
                      "coste as CosteHIdr," &
                      "seccion as Seccion," &
                      "proveedor as Proveedor, " &
                      "esLibro as Libro " &
                  "from PvpProductosPapeleria where EsLibro = " & esLibro

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        da.Fill(ds, "datos")
        grid.DataSource = ds.Tables("datos")
        bindingsource.DataSource = ds.Tables("datos")

        ' Same visibility rule as cargarGridProductos: each column up to Count - 4 is hidden first
        ' and shown again only when its lower-cased name is in the list.
        For i = 0 To grid.Columns.Count - 4
            grid.Columns(i).Visible = False

            If LCase(grid.Columns(i).Name) = "codigo" = True Or
                LCase(grid.Columns(i).Name) = "descripcion" = True Or
                LCase(grid.Columns(i).Name) = "modelo" = True Or
                LCase(grid.Columns(i).Name) = "varios" = True Or
                LCase(grid.Columns(i).Name) = "titulo" = True Or
                LCase(grid.Columns(i).Name) = "pvp" = True Or
                LCase(grid.Columns(i).Name) = "costehidr" = True Or
                LCase(grid.Columns(i).Name) = "iva" = True Or
                LCase(grid.Columns(i).Name) = "seccion" = True Or
                LCase(grid.Columns(i).Name) = "proveedor" = True Then
                grid.Columns(i).Visible = True
            End If

        Next
    End Sub

    ''' <summary>
    ''' Loads only bakery products whose TipoSuma is 'E' and applies the same column-visibility rule
    ''' as the other grid loaders.
    ''' </summary>
    Public Sub cargarGridProductosElaboradosPanaderia(ByVal con As OleDbConnection, ByRef grid As DataGridView, ByRef bindingsource As BindingSource)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet


        sql = "select Codigo as Codigo,DescripcionPa as Titulo,descripcion as Descripcion, Precio as PVP, Iva, " & _
            "Costeproductobonificacion as CosteHIdr, cCoste, Seccion as Seccion, Proveedor as Proveedor, cMerma,cingredientes,cCambiando,cCongelado, " & _
            "cCongelador,cPreparar from ProductosPanaderia WHERE ProductosPanaderia.TipoSuma = 'E'"


        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        da.Fill(ds, "datos")
        grid.DataSource = ds.Tables("datos")
        bindingsource.DataSource = ds.Tables("datos")

        For i = 0 To grid.Columns.Count - 4
            grid.Columns(i).Visible = False

            If LCase(grid.Columns(i).Name) = "codigo" = True Or
                LCase(grid.Columns(i).Name) = "descripcion" = True Or
                LCase(grid.Columns(i).Name) = "titulo" = True Or
                LCase(grid.Columns(i).Name) = "pvp" = True Or
                LCase(grid.Columns(i).Name) = "costehidr" = True Or
                LCase(grid.Columns(i).Name) = "iva" = True Or
                LCase(grid.Columns(i).Name) = "seccion" = True Or
                LCase(grid.Columns(i).Name) = "proveedor" = True Then
                grid.Columns(i).Visible = True
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns the CodigoX of the first Productos row linked to the textile parent codPadre, or an
    ''' empty string when there is none.
    ''' </summary>
    Public Function ObtenerCodigoExtra(ByVal codPadre As Integer, ByVal bd As ConexionBD) As String
        Dim coigounico As String = ""
        Dim dtrcodigoextra As DataTableReader

        dtrcodigoextra = bd.ConsultaBD_DataTableReader("Select CodigoX from Productos WHERE CodProductoTextil = " & codPadre & ";")

        If dtrcodigoextra.Read Then
            coigounico = dtrcodigoextra("CodigoX")
        End If

        Return coigounico
    End Function

    ''' <summary>
    ''' Reloads every column of the CBarras rows for one product and binds them to the grid. The add
    ''' and delete routines call it to refresh the grid after writing.
    ''' </summary>
    Public Sub CargarCodigosBarras(ByVal con As OleDbConnection, ByRef grid As DataGridView, ByVal codigo As Long)
        Dim sql As String
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet

        sql = "SELECT * FROM CBarras WHERE Producto = " & codigo & ";"

        da = New OleDbDataAdapter(sql, con)
        ds.Reset()
        Dim filas As Integer = da.Fill(ds, "CBarras")
        grid.DataSource = ds.Tables("CBarras")


    End Sub

    ''' <summary>
    ''' Returns the product code when NuevoCodigo is already known for product codigo, otherwise 0.
    ''' It first looks for the text in codBarras joined to Productos, then checks whether the
    ''' product's own Codigo matches. Single quotes are doubled so the text stays inside its SQL
    ''' literal.
    ''' </summary>
    Public Function ExisteCodigo(ByVal bd As ConexionBD, ByVal NuevoCodigo As String, ByVal codigo As Long) As Long
        Dim codigoinicial As Long
        Dim dtrgrabado As DataTableReader

        dtrgrabado = bd.ConsultaBD_DataTableReader("Select productos.Codigo from Productos INNER JOIN codBarras ON productos.codigo = codBarras.productos WHERE codbarras.Codigo ='" & Replace(NuevoCodigo, "'", "''") & "' AND productos.Codigo = " & codigo)
        codigoinicial = 0

        If dtrgrabado.Read Then
            codigoinicial = dtrgrabado("Codigo")
        End If
        dtrgrabado.Close()

        ' The second lookup runs only when the barcode table had no match; both conditions must
        ' hold on the same Productos row.
        If codigoinicial = 0 Then
            dtrgrabado = bd.ConsultaBD_DataTableReader("Select * from Productos WHERE Codigo ='" & Replace(NuevoCodigo, "'", "''") & "' AND Productos.Codigo = " & codigo)

            If dtrgrabado.Read Then
                codigoinicial = dtrgrabado("Codigo")
            End If
            dtrgrabado.Close()
        End If


        Return codigoinicial
    End Function
    ''' <summary>
    ''' Looks for the barcode on any product other than codigo and returns the row's Codigo column
    ''' when one is found, or 0 when the barcode is free elsewhere.
    ''' </summary>
    Public Function ComprobarCodBarras(ByVal bd As ConexionBD, ByVal cBarras As String, ByVal codigo As String) As Long
        Dim coincide As Long = 0
        Dim dtrCodBrras As DataTableReader

        dtrCodBrras = bd.ConsultaBD_DataTableReader("Select * from codbarras WHERE Codigo ='" & Replace(cBarras, "'", "''") & "' AND Productos <> " & codigo)
        If dtrCodBrras.Read Then
            coincide = dtrCodBrras("Codigo")
        End If
        dtrCodBrras.Close()

        Return coincide

    End Function

    ''' <summary>
    ''' Ignores an empty code. Otherwise it inserts the barcode only when ExisteCodigo reports no
    ''' match for this product, then reloads the grid. A match shows an error naming the product
    ''' that already holds the code.
    ''' </summary>
    Public Sub AñadirCodigoBarras(ByVal bd As ConexionBD, ByVal con As OleDbConnection, ByVal nuevocodigo As String, ByVal codigo As Long, ByRef grid As DataGridView, ByVal nomTienda As String, ByVal migracion As Boolean)
        If nuevocodigo <> "" Then
            Dim sql As String

            Dim codigoinicial As Long

            codigoinicial = ExisteCodigo(bd, nuevocodigo, codigo)

            If codigoinicial = 0 Then
                If (nuevocodigo <> "") Then
                    sql = ""
                    ' Builds a comma-separated "column = value" list for Insert_BD_Local; the
                    ' barcode is quoted with its single quotes doubled, while the date and the
                    ' product code are concatenated as text.
                    sql = sql & "Codigo = '" & Replace(nuevocodigo, "'", "''") & "',"
                    sql = sql & "FechaA = " & Date.Now & ","
                    sql = sql & "Producto = " & codigo & ","
                    bd.Insert_BD_Local("CodBarras", sql, nomTienda, migracion, "")
                End If
                CargarCodigosBarras(con, grid, codigo)

            Else
                ' Str turns the code into text with a leading space for positive numbers, so 123
                ' becomes " 123", which still works in the numeric WHERE clause of
                ' obtenernomProdXCodigo.
                MsgBox("El código ya existe en el producto: " & obtenernomProdXCodigo(bd, Str(codigoinicial)), MsgBoxStyle.Critical, "Error")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes only the row that matches both the product and the barcode, through Delete_BD_Local,
    ''' and then reloads the grid. An empty code does nothing.
    ''' </summary>
    Public Sub EliminarCodigoBarras(ByVal bd As ConexionBD, ByVal con As OleDbConnection, ByVal nuevocodigo As String, ByVal codigo As Long, ByRef grid As DataGridView, ByVal nomTienda As String, ByVal migracion As Boolean)
        If nuevocodigo <> "" Then
            bd.Delete_BD_Local("CodBarras", nomTienda, migracion, "Where Producto = " & codigo & " AND CodBarras.Codigo = '" & Replace(nuevocodigo, "'", "''") & "'")
            CargarCodigosBarras(con, grid, codigo)
        End If

    End Sub

    ''' <summary>
    ''' The code is concatenated unquoted, so it must be numeric text. The result is an empty string
    ''' when no product matches.
    ''' </summary>
    Public Function obtenernomProdXCodigo(ByVal bd As ConexionBD, ByVal codigo As String) As String
        Dim nombre As String = ""
        Dim dtrnompro As DataTableReader

        dtrnompro = bd.ConsultaBD_DataTableReader("Select Descripcion from Productos WHERE Codigo =" & codigo)
        If dtrnompro.Read Then
            nombre = dtrnompro("Descripcion")
        End If
        Return nombre
    End Function

    ''' <summary>
    ''' Selects the first matching row and returns whether one was found. An empty search text or an
    ''' empty grid returns True without searching.
    ''' </summary>
    Public Function BuscarEnGrid(TextoABuscar As String, TextoABuscar2 As String, Columna As String, Columna2 As String, ByRef grid As DataGridView) As Boolean
        Dim encontrado As Boolean = False

        If TextoABuscar = String.Empty Then
            Return True
        Else
            If (grid.RowCount = 0) Then
                Return True
            Else
                grid.ClearSelection()
                ' With no column given, every cell of every row is compared with the text. The
                ' query is lazy, so Any and FirstOrDefault each scan the rows until they reach the
                ' first match.
                If Columna = String.Empty Then

                    Dim rows = From row In grid.Rows.Cast(Of DataGridViewRow)()
                               From celda As DataGridViewCell In row.Cells
                               Where celda.OwningRow.Equals(row) And celda.Value = TextoABuscar
                               Select row


                    If rows.Any Then
                        grid.Rows(rows.FirstOrDefault.Index).Selected = True
                        encontrado = True
                    End If

                Else


                    Dim DesRows As IEnumerable(Of DataGridViewRow)

                    ' With Columna2 empty, only Columna is compared. Otherwise both columns must
                    ' match, and the second is compared through ToString.
                    If Columna2 = String.Empty Then
                        DesRows = grid.Rows.Cast(Of DataGridViewRow).Where(Function(row) row.Cells(Columna).Value = TextoABuscar).
                        Select(Function(row) row)
                    Else
                        DesRows = grid.Rows.Cast(Of DataGridViewRow).Where(Function(row) row.Cells(Columna).Value = TextoABuscar And row.Cells(Columna2).Value.ToString = TextoABuscar2).
                        Select(Function(row) row)
                    End If
                    If DesRows.Any() Then
                        grid.ClearSelection()
                        ' Setting CurrentCell moves the grid to the first matching row, so the
                        ' grid must have a column named "Descripcion" or this line throws.
                        grid.CurrentCell = grid.Rows(DesRows.FirstOrDefault.Index).Cells("Descripcion")
                        grid.Refresh()
                        encontrado = True
                    End If

                End If

                Return encontrado
            End If
        End If

    End Function

    ''' <summary>
    ''' Read-only supplier record: all five values are fixed in the constructor and exposed only
    ''' through getters.
    ''' </summary>
    Public Class Proveedor
        Private _cod As String
        Private _nombre As String
        Private _imagen As String
        Private _color As String
        Private _codigocliente As String

        Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)
            _cod = cod
            _nombre = nombre
            _imagen = imagen
            _color = color
            _codigocliente = codigocliente
        End Sub

        Public ReadOnly Property codigo() As String
            Get
                Return _cod
            End Get
        End Property

        Public ReadOnly Property nombre() As String
            Get
                Return _nombre
            End Get
        End Property

        Public ReadOnly Property imagen() As String
            Get
                Return _imagen
            End Get
        End Property

        Public ReadOnly Property color() As String
            Get
                Return _color
            End Get
        End Property

        Public ReadOnly Property codigoCliente() As String
            Get
                Return _codigocliente
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Read-only section record with the same five values and constructor shape as Proveedor.
    ''' </summary>
    Public Class Seccion
        Private _cod As String
        Private _nombre As String
        Private _imagen As String
        Private _color As String
        Private _codigocliente As String

        Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)
            _cod = cod
            _nombre = nombre
            _imagen = imagen
            _color = color
            _codigocliente = codigocliente
        End Sub

        Public ReadOnly Property codigo() As String
            Get
                Return _cod
            End Get
        End Property

        Public ReadOnly Property nombre() As String
            Get
                Return _nombre
            End Get
        End Property

        Public ReadOnly Property imagen() As String
            Get
                Return _imagen
            End Get
        End Property

        Public ReadOnly Property color() As String
            Get
                Return _color
            End Get
        End Property

        Public ReadOnly Property codigoCliente() As String
            Get
                Return _codigocliente
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Read-only publisher record. Its constructor sets only the code and name, so imagen, color
    ''' and codigoCliente always return Nothing.
    ''' </summary>
    Public Class Editorial
        Private _cod As String
        Private _nombre As String
        Private _imagen As String
        Private _color As String
        Private _codigocliente As String

        Public Sub New(ByVal cod As String, ByVal nombre As String)
            _cod = cod
            _nombre = nombre
        End Sub

        Public ReadOnly Property codigo() As String
            Get
                Return _cod
            End Get
        End Property

        Public ReadOnly Property nombre() As String
            Get
                Return _nombre
            End Get
        End Property
        Public ReadOnly Property imagen() As String
            Get
                Return _imagen
            End Get
        End Property
        Public ReadOnly Property color() As String
            Get
                Return _color
            End Get
        End Property
        Public ReadOnly Property codigoCliente() As String
            Get
                Return _codigocliente
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Proposes the next product code in codigo and the next barcode in txtcodigo. It then raises
    ''' the barcode until ExisteCodigo no longer reports it for the new product code.
    ''' </summary>
    Public Sub darcodigo(ByVal bd As ConexionBD, ByRef codigo As Long, ByRef txtcodigo As TextBox)
        Dim codigoauxiliar As Long = 0
        Dim dtrcod As DataTableReader
        Dim dtrcodr As DataTableReader

        Dim sql As String
        Dim existe As Long
        Dim EsAccesRuntime As Boolean

        ' Sorting by trimmed length first and then by value makes text codes sort like numbers:
        ' between "99" and "100", "100" comes first, so codigo becomes 101.
        sql = "SELECT TOP 1 * FROM Productos ORDER BY datalength(RTRIM(Codigo)) desc, RTRIM(Codigo) desc;"

        dtrcodr = bd.ConsultaBD_DataTableReader(sql)

        If (dtrcodr.Read) Then
            ' A NULL top code counts as 0, and an empty table gives 1, so the first product code
            ' is always 1.
            codigo = Long.Parse(IIf(IsDBNull(dtrcodr("Codigo")), 0, dtrcodr("Codigo"))) + 1
        Else
            codigo = 1
        End If
        dtrcodr.Close()

        ' Looks for the highest 13-character barcode containing no letters from A to Z. When one
        ' exists, the proposal is that value plus 1.
        sql = "select top 1 Codigo from cbarras where DataLength(TRIM(Codigo))=13 And Codigo Not Like '%[A-Z]%' order by len(codigo) desc,codigo desc"

        dtrcodr = bd.ConsultaBD_DataTableReader(sql)


        If (dtrcodr.Read) Then

            txtcodigo.Text = dtrcodr("Codigo") + 1
            codigoauxiliar = dtrcodr("Codigo") + 1
        Else
            ' When there is no 13-character code, shorter letter-free codes are searched instead.
            ' With a Jet or ACE provider the statement without TOP 1 is used, and only its first
            ' row is read.
            sql = "select top 1 Codigo from cbarras where DataLength(TRIM(Codigo))<13 And Codigo Not Like '%[A-Z]%' order by len(codigo) desc,codigo desc"

            EsAccesRuntime = ((bd._conexion.ConnectionString.ToLower().Contains("provider=microsoft.jet")) Or _
                    (bd._conexion.ConnectionString.ToLower().Contains("provider=microsoft.ace")))
            If EsAccesRuntime Then sql = "select Codigo from cbarras where (DataLength(TRIM(Codigo))<13) AND (Codigo NOT LIKE '%[A-Z]%') ORDER BY LEN(Codigo) desc,Codigo desc"
            dtrcod = bd.ConsultaBD_DataTableReader(sql)
            dtrcodr = dtrcod


            If (dtrcodr.Read) Then
                ' A non-numeric value, or one at or above 999999999, yields an empty proposal and
                ' 0. Otherwise "1234" becomes 1235 through late-bound numeric addition.
                If Not IsNumeric(dtrcodr("Codigo")) Then
                    txtcodigo.Text = ""
                    codigoauxiliar = 0
                ElseIf dtrcodr("Codigo") >= 999999999L Then
                    txtcodigo.Text = ""
                    codigoauxiliar = 0
                Else
                    txtcodigo.Text = dtrcodr("Codigo") + 1
                    codigoauxiliar = dtrcodr("Codigo") + 1
                End If
            Else
                txtcodigo.Text = ""
                codigoauxiliar = 0
            End If

            If txtcodigo.Text = "" Then
                txtcodigo.Text = ""
                codigoauxiliar = 0
            End If
            ' In this branch the proposed number is passed to GrabacionBD as a new codBarras row
            ' before the uniqueness check below runs.
            bd.GrabacionBD("insert into codBarras(Codigo) VALUES ('" & codigoauxiliar & "')")
        End If

        dtrcodr.Close()

        existe = ExisteCodigo(bd, txtcodigo.Text, codigo)

        If existe > 0 Then
            ' Each pass adds 1 and retests. After the loop, the final value is written to the
            ' codBarras row whose Numero is 1.
            Do While ExisteCodigo(bd, txtcodigo.Text, codigo) > 0
                codigoauxiliar = codigoauxiliar + 1
                txtcodigo.Text = codigoauxiliar
            Loop

            bd.GrabacionBD("update codBarras Set Codigo = '" & codigoauxiliar & "' WHERE Numero = 1")
        End If

    End Sub

    ''' <summary>
    ''' Opens its own connection to the same local bd.mdb that AbroConexionInformes points at, and
    ''' reads the Disco and Procesador values from the first Licencia row. Both outputs stay empty
    ''' when that table has no rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim Str_Conn2 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Jet OLEDB:Database Locking Mode=1;Persist Security Info=False;" & _
            "Data Source=" & Application.StartupPath & "\Ficheros\bd.mdb;"


        Dim conexionInforme2 As OleDbConnection

        conexionInforme2 = New OleDbConnection(Str_Conn2)
        conexionInforme2.Open()
        Try

            Dim bd2 As New ConexionBD(conexionInforme2)
            Dim dtrDisco As DataTableReader

            dtrDisco = bd2.ConsultaBD_DataTableReader("Select Disco, Procesador from Licencia")

            If dtrDisco.Read Then
                disco = dtrDisco("Disco")
                procesador = dtrDisco("Procesador")
            End If

        Finally
            conexionInforme2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Hides the button panel whenever the program type contains "PC"; the Contains test is
    ''' case-sensitive, so "pc" does not match.
    ''' </summary>
    Public Sub QuitarBotonesConfiguracion(ByVal tipo_programa As String, ByVal panelbotones As Panel)
        If tipo_programa.Contains("PC") Then
            panelbotones.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the PreferenciasVeriFactu value is exactly "SI". When the row is
    ''' missing, it passes a default 'NO' row to GrabacionBD and returns False.
    ''' </summary>
    Public Function TieneActivadoVeriFactu(bd As ConexionBD) As Boolean
        Dim activar As Boolean
        Dim dtrVeriFactu As DataTableReader

        dtrVeriFactu = bd.ConsultaBD_DataTableReader("SELECT Param, Valor FROM varios_param WHERE Param='PreferenciasVeriFactu';")
        If dtrVeriFactu.Read Then
            If dtrVeriFactu("Valor") = "SI" Then
                activar = True
            Else
                activar = False
            End If
        Else
            activar = False
            bd.GrabacionBD("INSERT INTO varios_param (Param, Valor) VALUES ('PreferenciasVeriFactu', 'NO');")
        End If
        dtrVeriFactu.Close()
        Return activar
    End Function

    ''' <summary>
    ''' Returns True as soon as a ConsentimientoVeriFactu row exists, whatever its stored value.
    ''' </summary>
    Public Function ExisteConsentimientoVeriFactu(bd As ConexionBD) As Boolean
        Dim activar As Boolean = False
        Dim dtrVeriFactu As DataTableReader

        dtrVeriFactu = bd.ConsultaBD_DataTableReader("SELECT Param, Valor FROM varios_param WHERE Param='ConsentimientoVeriFactu';")
        If dtrVeriFactu.Read Then
            activar = True
        End If
        dtrVeriFactu.Close()
        Return activar
    End Function
End Class
