' Decides which search filter panels the main form shows. Every panel first gets a visibility from
' ConstantResolver.Resolve, and all panels are then moved onto frClientes' location. The
' uppercased _searchText then picks one case, which fills the combo boxes that panel needs and
' sets its visibility a second time. Cargaridentificacionregional runs before any of this, and
' tipo_programa must be assigned before a product case runs, because those cases call Contains on
' it.
Imports Utilidades
Imports Buscar.Support
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Program type text that the product cases test by substring with String.Contains, which is
    ''' case-sensitive; for example, a value containing PRODUCTOS_LIBROS also shows the ISBN label
    ''' and text box.
    ''' </summary>
    Public tipo_programa As String

    ''' <summary>
    ''' Filter panels that ConfigureVisibility shows, hides and moves; WithEvents lets handlers
    ''' attach to them through Handles clauses.
    ''' </summary>
    Friend WithEvents frClientes As System.Windows.Forms.Panel
    Friend WithEvents frPackSPA As System.Windows.Forms.Panel
    Friend WithEvents cbSeccionSPA As System.Windows.Forms.ComboBox
    Friend WithEvents frMarca As System.Windows.Forms.Panel
    Friend WithEvents frTallas As System.Windows.Forms.Panel
    Friend WithEvents frColoresTextil As System.Windows.Forms.Panel
    Friend WithEvents frArreglos As System.Windows.Forms.Panel
    Friend WithEvents frSecciones As System.Windows.Forms.Panel
    Friend WithEvents frFormaPago As System.Windows.Forms.Panel

    ''' <summary>
    ''' Sets visibility in two passes: a general pass over every panel, then a pass chosen by the
    ''' search text that can override one panel. Because the panels end up stacked at one spot, what
    ''' the user sees depends only on the resulting Visible values.
    ''' </summary>
    Private Sub ConfigureVisibility()
        Cargaridentificacionregional()
        ' A nonzero result from Resolve shows the panel and zero hides it; each panel uses its own
        ' argument, and the arguments rise by 4 from one panel to the next.
        frClientes.Visible = ConstantResolver.Resolve(252) <> 0
        frEmpleados.Visible = ConstantResolver.Resolve(256) <> 0
        frServicios.Visible = ConstantResolver.Resolve(260) <> 0
        frProductos.Visible = ConstantResolver.Resolve(264) <> 0
        frProveedores.Visible = ConstantResolver.Resolve(268) <> 0
        frPackServicios.Visible = ConstantResolver.Resolve(272) <> 0
        frPackSPA.Visible = ConstantResolver.Resolve(276) <> 0

        '---- se hace visible todas las cuentas ids de empresa
        frMarca.Visible = ConstantResolver.Resolve(280) <> 0
        frTallas.Visible = ConstantResolver.Resolve(284) <> 0
        frColoresTextil.Visible = ConstantResolver.Resolve(288) <> 0
        frArreglos.Visible = ConstantResolver.Resolve(292) <> 0
        frSecciones.Visible = ConstantResolver.Resolve(296) <> 0
        frFormaPago.Visible = ConstantResolver.Resolve(300) <> 0
        frTemporadas.Visible = ConstantResolver.Resolve(304) <> 0
        frLenguas.Visible = ConstantResolver.Resolve(308) <> 0
        frGeneros.Visible = ConstantResolver.Resolve(312) <> 0
        frAutor.Visible = ConstantResolver.Resolve(316) <> 0
        frEditoriales.Visible = ConstantResolver.Resolve(320) <> 0
        frRazas.Visible = ConstantResolver.Resolve(324) <> 0
        ' Stacks every other panel on frClientes, so all filters share one slot; frClientes itself
        ' is not moved, so its designer position sets the slot for all of them.
        frEmpleados.Location = frClientes.Location
        frServicios.Location = frClientes.Location
        frProductos.Location = frClientes.Location
        frProveedores.Location = frClientes.Location
        frPackServicios.Location = frClientes.Location
        frPackSPA.Location = frClientes.Location

        frMarca.Location = frClientes.Location
        frTallas.Location = frClientes.Location
        frColoresTextil.Location = frClientes.Location
        frArreglos.Location = frClientes.Location
        frSecciones.Location = frClientes.Location
        frFormaPago.Location = frClientes.Location
        frTemporadas.Location = frClientes.Location
        frAutor.Location = frClientes.Location
        frEditoriales.Location = frClientes.Location
        frGeneros.Location = frClientes.Location
        frLenguas.Location = frClientes.Location
        frRazas.Location = frClientes.Location

        ' UCase makes the match ignore case, so "clientes" reaches the CLIENTES branch; text that
        ' matches no case leaves every panel with its first-pass visibility.
        Select Case UCase(_searchText)
            '-----LOS DE LOS CLIENTES-------------
            Case "CLIENTES"
                frClientes.Visible = ConstantResolver.Resolve(548) <> 0
                '-----------LOS DE LOS EMPLEADOS-------------
            Case "EMPLEADOS"
                frEmpleados.Visible = ConstantResolver.Resolve(552) <> 0
                '-----------LOS DE LOS SERVICIOS-------------
            Case "SERVICIOS"
                ' The section combo is filled before the panel is shown, so the list is ready when
                ' the panel appears.
                cargarComboSecciones(txtSecServ)
                frServicios.Visible = ConstantResolver.Resolve(556) <> 0
                '-----------LOS DE LOS PRODUCTOS-------------
            Case "PRODUCTOS"
                cargarComboSecciones(txtSecProd)
                cargarComboProveedores(txtProvProd)
                CargarComboTiposImpuesto(txtTipoImpuestoProd)
                frProductos.Visible = ConstantResolver.Resolve(560) <> 0
                ' The Contains checks in these branches throw if tipo_programa is Nothing, so it
                ' has to be assigned before ConfigureVisibility runs with a product search text.
                If tipo_programa.Contains("PRODUCTOS_LIBROS") Then
                    lblIsbn.Visible = ConstantResolver.Resolve(564) <> 0
                    txtIsbn.Visible = ConstantResolver.Resolve(568) <> 0
                End If
                ' Or evaluates all four Contains calls, and any one match loads the brands into
                ' cbMarca and shows it; for example, "PRODUCTOS_OPTICA_X" matches the second test.
                If tipo_programa.Contains("PRODUCTOS_LIBROS") Or tipo_programa.Contains("PRODUCTOS_OPTICA") Or tipo_programa.Contains("PRODUCTOS_RESTAURACION") Or tipo_programa.Contains("PRODUCTOS_FOTOGRAFIA") Then
                    CargarComboMarcas(cbMarca)
                    lblMArca.Visible = ConstantResolver.Resolve(572) <> 0
                    cbMarca.Visible = ConstantResolver.Resolve(576) <> 0
                End If
                '-----------LOS DE LOS PROVEEDOR-------------
            Case "PROVEEDORES"
                frProveedores.Visible = ConstantResolver.Resolve(580) <> 0
                '-----------LOS DE LOS PACKS SERV-------------
            Case "PACKS SERV"
                cargarComboSecciones(cbSeccionPackS)
                frPackServicios.Visible = ConstantResolver.Resolve(584) <> 0
                '-----------LOS DE LOS PACKS SPA-------------
            Case "PACKS SPA"
                cargarComboSecciones(cbSeccionSPA)
                frPackSPA.Visible = ConstantResolver.Resolve(588) <> 0
                '-----------LOS DE LOS PACKS BICICLETAS-------------
            Case "BICICLETAS"
                ' Reuses the supplier panel for this search and relabels Label40 as "Cliente", so
                ' the label text changes only when this branch runs.
                Label40.Text = "Cliente"
                frProveedores.Visible = ConstantResolver.Resolve(592) <> 0
                '-----------LOS MARCAS-------------
            Case "MARCAS"
                frMarca.Visible = ConstantResolver.Resolve(596) <> 0
                '-----------LAS ARREGLOS-------------
            Case "ARREGLOS"
                frArreglos.Visible = ConstantResolver.Resolve(600) <> 0
                '-----------LAS TALLAS-------------
            Case "TALLAS"
                frTallas.Visible = ConstantResolver.Resolve(604) <> 0
                '-----------LOS COLORES-------------
            Case "COLORES"
                frColoresTextil.Visible = ConstantResolver.Resolve(608) <> 0
                '-----------LOS ID EMPRESA PRODS-------------
            Case "PRODUCTOS_INFORMATICA"
                ' Repeats the PRODUCTOS steps but passes its own Resolve arguments for the panel,
                ' the ISBN controls and the brand controls.
                cargarComboSecciones(txtSecProd)
                cargarComboProveedores(txtProvProd)
                CargarComboTiposImpuesto(txtTipoImpuestoProd)
                frProductos.Visible = ConstantResolver.Resolve(612) <> 0
                If tipo_programa.Contains("PRODUCTOS_LIBROS") Then
                    lblIsbn.Visible = ConstantResolver.Resolve(616) <> 0
                    txtIsbn.Visible = ConstantResolver.Resolve(620) <> 0
                End If
                If tipo_programa.Contains("PRODUCTOS_LIBROS") Or tipo_programa.Contains("PRODUCTOS_OPTICA") Or tipo_programa.Contains("PRODUCTOS_RESTAURACION") Or tipo_programa.Contains("PRODUCTOS_FOTOGRAFIA") Then
                    CargarComboMarcas(cbMarca)
                    lblMArca.Visible = ConstantResolver.Resolve(624) <> 0
                    cbMarca.Visible = ConstantResolver.Resolve(628) <> 0
                End If
            Case "PRODUCTOS_MOVILES"
                ' Same loading as PRODUCTOS, but with no ISBN check, so only the brand controls
                ' can be added here.
                cargarComboSecciones(txtSecProd)
                cargarComboProveedores(txtProvProd)
                CargarComboTiposImpuesto(txtTipoImpuestoProd)
                frProductos.Visible = ConstantResolver.Resolve(632) <> 0

                If tipo_programa.Contains("PRODUCTOS_LIBROS") Or tipo_programa.Contains("PRODUCTOS_OPTICA") Or tipo_programa.Contains("PRODUCTOS_RESTAURACION") Or tipo_programa.Contains("PRODUCTOS_FOTOGRAFIA") Then
                    CargarComboMarcas(cbMarca)
                    lblMArca.Visible = ConstantResolver.Resolve(636) <> 0
                    cbMarca.Visible = ConstantResolver.Resolve(640) <> 0
                End If
            Case "PRODUCTOS_PELUQUERIA"
                ' Loads the section, supplier and tax combos and shows the products panel, without
                ' the ISBN or brand controls.
                cargarComboSecciones(txtSecProd)
                cargarComboProveedores(txtProvProd)
                CargarComboTiposImpuesto(txtTipoImpuestoProd)
                frProductos.Visible = ConstantResolver.Resolve(644) <> 0
            Case "PRODUCTOS_OPTICA"
            ' The PRODUCTOS_OPTICA case above has no statements, so that search keeps the
            ' first-pass visibility of every panel.
            Case "ENLACE_APLICACION"
                ' A search text of ENLACE_APLICACION shows the sections panel, which no other case
                ' touches.
                frSecciones.Visible = ConstantResolver.Resolve(648) <> 0
            Case "FORMA_PAGO"
                frFormaPago.Visible = ConstantResolver.Resolve(652) <> 0
            Case "TEMPORADAS"
                frTemporadas.Visible = ConstantResolver.Resolve(656) <> 0
            Case "ID AUTOR"
                frAutor.Visible = ConstantResolver.Resolve(660) <> 0
            Case "ID EDITORIAL"
                frEditoriales.Visible = ConstantResolver.Resolve(664) <> 0
            Case "ID GENEROS"
                frGeneros.Visible = ConstantResolver.Resolve(668) <> 0
            Case "ID LENGUAS"
                frLenguas.Visible = ConstantResolver.Resolve(672) <> 0
            Case "ID RAZAS"
                frRazas.Visible = ConstantResolver.Resolve(676) <> 0
        End Select
    End Sub
End Class
