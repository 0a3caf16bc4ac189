Imports System.Data.OleDb
Imports System.Reflection
Imports Utilidades

Partial Public Class frm_Principal

    ' The chosen record: the values of its row joined by this separator, code first and name second as
    ' the callers split it (009_Clientes reads "code_name").
    Private Const SeparadorResultado As String = "_"

    Private _conexion As ConexionBD
    ' The box last entered or written in: the on-screen keyboard types into it and a query's rows are
    ' searched for its text.
    Private _caja As TextBox
    Private x, y As Double
    Private objColorear As Colorear
    Private modRedimensionamientoCalculos As Boolean
    Private clasR As Redimensionar

    Public Property MyResultado As String = ""

    ''' <summary>
    ''' clave names the catalogue (e.g. "Productos") or, for Clientes, FormasPago, Arreglos, Autores,
    ''' ColoresTextil and Editoriales, is the query whose rows are offered.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal clave As String)
        InitializeComponent()
        _conexion = New ConexionBD(conexion)
        clasR = New Redimensionar(conexion, "", "")
        _searchText = clave
        tipo_programa = _conexion.obtenerNombreBD()
    End Sub

    Private Sub frm_Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConfigureVisibility()
        If EsConsulta() Then LLenarDGV(_searchText, "")
    End Sub

    Private Function EsConsulta() As Boolean
        Return _searchText.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase)
    End Function

#Region "Controles"
    ' The form's designer file and .resx are lost: each declared control is made and named after its
    ' field, and those the code uses are placed. Their texts stay lost.
    Private Sub InitializeComponent()
        Dim campos = GetType(frm_Principal).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
        For Each campo In campos.Where(Function(c) GetType(Control).IsAssignableFrom(c.PropertyType))
            Dim nuevo As Control = Activator.CreateInstance(campo.PropertyType)
            nuevo.Name = campo.Name
            campo.SetValue(Me, nuevo)
            If TypeOf nuevo Is TextBox Then
                AddHandler nuevo.Enter, Sub(s, e) _caja = s
                AddHandler nuevo.TextChanged, Sub(s, e) _caja = s
            End If
        Next
        SuspendLayout()
        Name = "frm_Principal"
        ClientSize = New Size(800, 600)
        StartPosition = FormStartPosition.CenterParent
        fr_cabecera.SetBounds(0, 0, 800, 40)
        ImagenTitulo.SetBounds(5, 5, 30, 30)
        lblTitulo.SetBounds(40, 10, 700, 20)
        fr_cabecera.Controls.AddRange({ImagenTitulo, lblTitulo})
        frHijo.SetBounds(0, 40, 800, 400)

        Marco(frClientes, txtNombre, txtApellidos, txtTelefono, txtMovil, txtDNI, txtCodigo, txtEmail, fechaDesde, fechaHasta)
        Marco(frEmpleados, txtNomEmp, txtApeEmp, txtCodEmp, txtTlfEmp, txtMovilEmp, txtDNIEmp, Label22)
        Marco(frProveedores, Label40, txtNomProv, txtContactoProv, txtCodProv, txtTlfProv, txtNIFProv)
        Marco(frProductos, txtNomProd, txtcodProd, txtPrecioProd, txtCodBarrasProd, txtSecProd, txtProvProd, txtTipoImpuestoProd, lblIsbn, txtIsbn, lblMArca, cbMarca)
        Marco(frServicios, txtNomServ, txtCodServ, txtPrecioServ, txtSecServ)
        Marco(frPackServicios, txtNomPackS, txtCodigoPackS, txtPrecioPackS, cbSeccionPackS)
        Marco(frPackSPA, txtNomSPA, txtCodSpa, txtPrecioSPA, cbSeccionSPA)
        Marco(frMarca, txtNomMarca, txtCodMarca)
        Marco(frTallas, txtNombreTalla, txtDescCortaTalla)
        Marco(frColoresTextil, txtColoresTextil)
        Marco(frArreglos, txtNomArreglo, txtcodArreglo, txtPrecioArreglo)
        Marco(frSecciones, txtNomSeccion)
        Marco(frFormaPago, txtNomFormaPago)
        Marco(frTemporadas, txtNomTemporada)
        Marco(frAutor, txtNomAutor, txtApeAutor)
        Marco(frEditoriales, txtNomEditorial)
        Marco(frGeneros, txtNomGenero)
        Marco(frLenguas, txtNomLengua)
        Marco(frRazas, txtNomRaza)

        Dim ordenes As Button() = {cmdBuscar, cmdLimpiar, cmdNuevoCliente, cmd_Salir}
        For i As Integer = 0 To ordenes.Length - 1
            ordenes(i).SetBounds(10 + i * 130, 150, 120, 30)
        Next
        grid_resultado.Dock = DockStyle.Fill
        grid_resultado.ReadOnly = True
        grid_resultado.AllowUserToAddRows = False
        grid_resultado.AllowUserToDeleteRows = False
        grid_resultado.MultiSelect = False
        grid_resultado.RowHeadersVisible = False
        grid_resultado.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Panel2.SetBounds(10, 190, 780, 205)
        Panel2.Controls.Add(grid_resultado)
        frHijo.Controls.AddRange(ordenes)
        frHijo.Controls.Add(Panel2)

        ' The on-screen keyboard: each bt_letraN types the character of code N.
        Dim teclas = campos.Where(Function(c) c.Name.StartsWith("bt_letra")).Select(Function(c) CType(c.GetValue(Me), Button)).OrderBy(Function(b) CInt(Mid(b.Name, 9))).ToArray()
        For i As Integer = 0 To teclas.Length - 1
            Dim codigo As Integer = CInt(Mid(teclas(i).Name, 9))
            teclas(i).SetBounds(5 + (i Mod 14) * 56, 5 + (i \ 14) * 45, 54, 40)
            If codigo > 32 Then teclas(i).Text = ChrW(codigo)
        Next
        fr_botones.SetBounds(0, 440, 800, 150)
        fr_botones.Controls.AddRange(teclas)

        Controls.AddRange({fr_cabecera, frHijo, fr_botones})
        AcceptButton = cmdBuscar
        CancelButton = cmd_Salir
        ResumeLayout()
    End Sub

    ' Each filter panel goes where ConfigureVisibility stacks them all, its boxes three to a row.
    Private Sub Marco(ByVal marco As Panel, ByVal ParamArray hijos As Control())
        marco.SetBounds(10, 5, 780, 140)
        For i As Integer = 0 To hijos.Length - 1
            hijos(i).SetBounds(10 + (i Mod 3) * 255, 10 + (i \ 3) * 30, 245, 24)
        Next
        marco.Controls.AddRange(hijos)
        frHijo.Controls.Add(marco)
    End Sub
#End Region

#Region "Órdenes"
    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        ' A query handed by its facade names no catalogue of buscar(): the search runs on its rows.
        If EsConsulta() Then BuscarEnConsulta() Else buscar()
    End Sub

    ' Double-clicking a row chooses it.
    Private Sub grid_resultado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_resultado.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        MyResultado = String.Join(SeparadorResultado, From celda As DataGridViewCell In grid_resultado.Rows(e.RowIndex).Cells Select Convert.ToString(celda.Value))
        DialogResult = DialogResult.OK
    End Sub

    ' A new customer: OK with an empty result, which the callers read as "register one"
    ' (007_Caja frmCobrar_Estetica).
    Private Sub cmdNuevoCliente_Click(sender As Object, e As EventArgs) Handles cmdNuevoCliente.Click
        MyResultado = ""
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ' Backspace (8) takes the last character off the box, Enter (13) searches.
    Private Sub Teclear(sender As Object, e As EventArgs) Handles bt_letra8.Click, bt_letra13.Click, bt_letra32.Click, bt_letra44.Click,
            bt_letra48.Click, bt_letra49.Click, bt_letra50.Click, bt_letra51.Click, bt_letra52.Click, bt_letra53.Click, bt_letra54.Click,
            bt_letra55.Click, bt_letra56.Click, bt_letra57.Click, bt_letra65.Click, bt_letra66.Click, bt_letra67.Click, bt_letra68.Click,
            bt_letra69.Click, bt_letra70.Click, bt_letra71.Click, bt_letra72.Click, bt_letra73.Click, bt_letra74.Click, bt_letra75.Click,
            bt_letra76.Click, bt_letra77.Click, bt_letra78.Click, bt_letra79.Click, bt_letra80.Click, bt_letra81.Click, bt_letra82.Click,
            bt_letra83.Click, bt_letra84.Click, bt_letra85.Click, bt_letra86.Click, bt_letra87.Click, bt_letra88.Click, bt_letra89.Click,
            bt_letra90.Click, bt_letra209.Click
        Dim tecla As Integer = CInt(Mid(CType(sender, Button).Name, 9))
        If tecla = 13 Then
            cmdBuscar.PerformClick()
        ElseIf _caja IsNot Nothing Then
            _caja.Text = If(tecla = 8, Strings.Left(_caja.Text, Math.Max(_caja.Text.Length - 1, 0)), _caja.Text & ChrW(tecla))
        End If
    End Sub
#End Region

#Region "Búsqueda"
    ' The rows of the facade's query that hold, in any text column, what the last box holds.
    Private Sub BuscarEnConsulta()
        LLenarDGV(_searchText, "")
        If _caja Is Nothing OrElse _caja.Text = "" Then Exit Sub
        Dim datos As DataTable = grid_resultado.DataSource
        datos.DefaultView.RowFilter = String.Join(" OR ", From columna As DataColumn In datos.Columns Where columna.DataType Is GetType(String)
                                                          Select "[" & columna.ColumnName & "] LIKE '%" & EscaparSql(_caja.Text) & "%'")
    End Sub

    ' The two targets of buscar() with no routine of their own: the catalogues with a filter panel
    ' and no builder, clients and repairs, are those whose facades hand the form a query.
    Private Sub SearchUnit()
        BuscarEnConsulta()
    End Sub

    Private Sub SearchCategory()
        BuscarEnConsulta()
    End Sub

    Private Sub LLenarDGV(ByVal sql As String, ByVal s As String)
        grid_resultado.DataSource = _conexion.ConsultaBD_DataTable(sql)
    End Sub

    Private Sub BuscarResultados(ByVal sql As String, ByVal campoClave As String)
        LLenarDGV(sql, campoClave)
    End Sub

    Private Sub llenar_dgv_traido_red(ByVal sql As String, ByVal estado As String)
        LLenarDGV(sql, estado)
    End Sub

    Private Sub mostrarempleado(ByVal sql As String, ByVal tabla As String)
        LLenarDGV(sql, tabla)
    End Sub

    Private Sub NotificarDesarrollador(ByVal sql As String, ByVal texto As String)
        LLenarDGV(sql, texto)
    End Sub

    ' The combos' first row is empty: the builders read SelectedIndex 0 as "no filter".
    Private Sub CargarCombo(ByVal combo As ComboBox, ByVal sql As String)
        Dim datos As DataTable = _conexion.ConsultaBD_DataTable(sql)
        datos.Rows.InsertAt(datos.NewRow(), 0)
        combo.DisplayMember = datos.Columns(1).ColumnName
        combo.ValueMember = datos.Columns(0).ColumnName
        combo.DataSource = datos
    End Sub

    ' The same lists as 042_Productos' CargarCombo* (Principal.vb).
    Private Sub cargarComboSecciones(ByVal combo As ComboBox)
        CargarCombo(combo, "select Codigo, NombreSeccion as Seccion from Secciones ORDER BY UCase(NombreSeccion) ASC")
    End Sub

    Private Sub cargarComboProveedores(ByVal combo As ComboBox)
        CargarCombo(combo, "Select CodProveedor As Codigo,RazonSocial From Proveedores ORDER BY RazonSocial ASC")
    End Sub

    Private Sub CargarComboMarcas(ByVal combo As ComboBox)
        CargarCombo(combo, "Select Id As Codigo,Marca From Marcas ORDER BY Marca ASC")
    End Sub

    Private Sub CargarComboTiposImpuesto(ByVal combo As ComboBox)
        CargarCombo(combo, "Select Tipo As Codigo, Tipo From TipoIVA ORDER BY Tipo ASC")
    End Sub

    ' As 019_Empleados reads it.
    Private Sub Cargaridentificacionregional()
        Dim dr As DataTableReader = _conexion.ConsultaBD_DataTableReader("Select IDENTIFICACIONREGIONAL from Empresa")
        If dr.Read Then
            Label22.Text = IIf(IsDBNull(dr("IDENTIFICACIONREGIONAL")), "Cod. Postal", dr("IDENTIFICACIONREGIONAL"))
        Else
            Label22.Text = "Cod. Postal"
        End If
    End Sub
#End Region

#Region "Tamaño"
    Private Sub CambiarTamaño(ByVal form As Form, ByVal ancho As Double, ByVal alto As Double, ByVal nuevoAncho As Double, ByVal nuevoAlto As Double, ByVal cambiarFuente As Boolean)
        clasR.CambiarTamaño(form, ancho, alto, nuevoAncho, nuevoAlto, cambiarFuente)
    End Sub

    Private Sub ReducirResolucion(ByVal form As Form)
        clasR.ReducirResolucion(form)
    End Sub
#End Region

End Class
