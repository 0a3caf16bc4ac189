' Builds the book product form and moves one product between its fields, the Productos list in
' grid_Productos and the PvpProductosPapeleria table. The constructor keeps the connection and
' codes, and Instance hands out one live form at a time. MostrarProducto fills the fields from the
' current grid row and the book table. guardar_datos writes the fields back with two positional
' OleDb commands, then reloads the grid and reselects the same code. Both methods share LongValue1
' as the current product code and TextValue5 as the pending action, and FlagOne is lowered while
' filling so the change handlers stay quiet.
Imports System.Data.OleDb

Partial Public Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

    ''' <summary>La ficha de libros, con la conexión y los datos que se dan a frm_Principal.</summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                   ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        InitializeComponent()
        Connection = conexion
        PreviousCode = disco
        PreviousName = proc
        StringBuffer1 = disco & proc ' el terminal, como en frm_Principal
        ResizeHelper = tamaño
        StringBuffer2 = idiomaTrad
        MainForm = New Principal
        LanguageCode = MainForm.obtenerNombreBD(conexion)
        ProductBindings = New BindingSource
        ItemList = New List(Of CodeRecord)
        ' The colour helper key joins the assembly name, NombreTabla and the full type name, so
        ' the key is specific to this form type.
        ColorHelper = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ConfRegional.HerramientasVarias.NombreTabla & Me.GetType.ToString)
        ' Load handlers run in the order they are added, so OnFormLoad runs before
        ' OnCheckLicenseLoad, which may close the form.
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler Me.Load, AddressOf OnCheckLicenseLoad
        AddHandler Me.FormClosing, AddressOf OnFormClosing
    End Sub

    ''' <summary>Una sola ficha de libros abierta, como la de frm_Principal.</summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                             ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_ProductoLibro
        Get
            ' A closed form is disposed, so after a close a fresh form is built with this call's
            ' arguments.
            If DefaultInstance Is Nothing OrElse DefaultInstance.IsDisposed Then
                DefaultInstance = New frm_ProductoLibro(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                ' An open form is reused as it is, so this call's arguments are ignored and the
                ' form keeps the connection it was built with.
                DefaultInstance.Activate()
            End If
            Return DefaultInstance
        End Get
    End Property

    ''' <summary>
    ''' Pone en los campos el libro de la fila actual de la lista (la primera si no hay): sus datos de
    ''' producto, los de libro (PvpProductosPapeleria) y sus códigos de barras. Mientras se llenan no
    ''' cuenta como cambio.
    ''' </summary>
    Sub MostrarProducto()
        ' Change handlers call ModoCambios only when FlagOne is set, so filling the combos and
        ' boxes below is not taken as an edit.
        FlagOne = False
        ' With the pending action cleared, cmdAceptar saves nothing until the new or delete button
        ' is clicked again.
        TextValue5 = ""
        UpdateInfoLabels("")
        lblMensajeEliminar.Visible = False
        If grid_Productos.Rows.Count > 0 Then
            ' When there is no current row, the first row (index 0) is shown.
            With grid_Productos.Rows(If(grid_Productos.CurrentRow Is Nothing, 0, grid_Productos.CurrentRow.Index))
                LongValue1 = .Cells("Codigo").Value
                txtcodigo.Text = LongValue1.ToString
                txtnombre.Text = .Cells("Descripcion").Value.ToString
                txtImpuesto.Text = .Cells("IVA").Value.ToString
                txtPrecio.Text = .Cells("Precio").Value.ToString
                txtCoste.Text = .Cells("CosteHIdr").Value.ToString
                cbSeccion.SelectedValue = .Cells("Seccion").Value
                cbProveedor.SelectedValue = .Cells("Proveedor").Value
            End With
            Using cmd As New OleDbCommand("SELECT Codautor, Editorial, Isbn FROM PvpProductosPapeleria WHERE Codigo = ?", Connection)
                cmd.Parameters.AddWithValue("@c", LongValue1)
                Using r = cmd.ExecuteReader()
                    ' When the book table has no row for this code, author, publisher and ISBN
                    ' keep the values of the previously shown product.
                    If r.Read() Then
                        cbAutor.SelectedValue = r("Codautor")
                        cbEditorial.SelectedValue = r("Editorial")
                        txtIsbn.Text = r("Isbn").ToString
                    End If
                End Using
            End Using
            MainForm.CargarCodigosBarras(Connection, grid_Codigos, LongValue1)
        End If
        ' FlagOne is set again even when the grid is empty and nothing was filled.
        FlagOne = True
    End Sub

    ''' <summary>
    ''' Graba el libro: su fila de Productos, que lista esta ficha, y sus datos de libro en
    ''' PvpProductosPapeleria (alta o modificación); luego recarga la lista con él seleccionado.
    ''' </summary>
    Function guardar_datos() As Boolean
        ' An empty name writes nothing and returns False, so SaveProduct skips
        ' OcultarControlesSecundarios.
        If txtnombre.Text.Length = 0 Then Return False
        Dim alta As Boolean = (TextValue5 = "ANYADIR")
        Dim producto As String = If(alta, "INSERT INTO Productos (Descripcion, IVA, Precio, cste, Seccion, Proveedor, Codigo) VALUES (?, ?, ?, ?, ?, ?, ?)",
                                     "UPDATE Productos SET Descripcion = ?, IVA = ?, Precio = ?, cste = ?, Seccion = ?, Proveedor = ? WHERE Codigo = ?")
        Dim libro As String = If(alta, "INSERT INTO PvpProductosPapeleria (DescLibro, Codautor, Editorial, Isbn, PvP, Coste, Seccion, Proveedor, EsLibro, Codigo) VALUES (?, ?, ?, ?, ?, ?, ?, ?, True, ?)",
                                  "UPDATE PvpProductosPapeleria SET DescLibro = ?, Codautor = ?, Editorial = ?, Isbn = ?, PvP = ?, Coste = ?, Seccion = ?, Proveedor = ? WHERE Codigo = ?")
        ' OleDb binds ? placeholders by position, not by name, so the Add calls follow the column
        ' order and the code comes last in both the INSERT and the UPDATE.
        Using cmd As New OleDbCommand(producto, Connection)
            cmd.Parameters.AddWithValue("@d", txtnombre.Text)
            ' Val reads only leading numeric text, so "12.5" gives 12.5, "abc" gives 0, and a
            ' decimal comma stops it, so "12,5" gives 12.
            cmd.Parameters.AddWithValue("@i", Val(txtImpuesto.Text))
            cmd.Parameters.AddWithValue("@p", Val(txtPrecio.Text))
            cmd.Parameters.AddWithValue("@c", Val(txtCoste.Text))
            ' An empty combo selection gives Nothing, which is stored as DBNull.
            cmd.Parameters.AddWithValue("@s", If(cbSeccion.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@v", If(cbProveedor.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@k", LongValue1)
            cmd.ExecuteNonQuery()
        End Using
        Using cmd As New OleDbCommand(libro, Connection)
            cmd.Parameters.AddWithValue("@d", txtnombre.Text)
            cmd.Parameters.AddWithValue("@a", If(cbAutor.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@e", If(cbEditorial.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@n", txtIsbn.Text)
            cmd.Parameters.AddWithValue("@p", Val(txtPrecio.Text))
            cmd.Parameters.AddWithValue("@c", Val(txtCoste.Text))
            cmd.Parameters.AddWithValue("@s", If(cbSeccion.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@v", If(cbProveedor.SelectedValue, DBNull.Value))
            cmd.Parameters.AddWithValue("@k", LongValue1)
            cmd.ExecuteNonQuery()
        End Using
        ' La lista de Productos, como la carga PantallaInicial en este repositorio.
        MainForm.cargarGridProductos(Connection, grid_Productos, ProductBindings, False, False)
        ' The reload loses the selection, so the saved code is searched for to show that product
        ' again.
        MainForm.BuscarEnGrid(LongValue1.ToString, "", "Codigo", "", grid_Productos)
        Return True
    End Function

End Class
