' Shows one voucher, named by the number passed to the constructor, with its client, sessions and
' debt state, and lets the user deactivate it by picking an entry from a touch panel. Load opens a
' fresh connection and reads the TicketBai settings. PantallaInicial then fills the form's state
' in a fixed order: migration flags, series prefix and client, the panel list, and finally the
' voucher details. Clicking an entry records it and runs EliminarBono. That registers a TicketBai
' cancellation when it is enabled, deactivates the rows remotely and locally, returns
' DialogResult.Yes and closes the form. The form also rescales its controls on resize and
' maximise, recolours itself and opens help.
Imports App
Imports FacturacionElectronicaPV
Imports Utilidades


Public Class frm_EliminacionBono
    ''' <summary>
    ''' Colorear instance built in New with a per-form key (assembly name, "_", form type name);
    ''' every colour the form uses comes from it.
    ''' </summary>
    Dim mandar As Colorear
    ''' <summary>
    ''' Voucher number from the constructor; it filters the detail query, is shown in the title, and
    ''' is the idFactura that EliminarBono() deactivates.
    ''' </summary>
    Dim iEliminar As Long
    ''' <summary>
    ''' Sale type from the constructor; "BonosTrab" selects the BonosTrab table and the
    ''' tipoLinea='BONO' filter in PonemeVariosClientes, any other value selects hfacturacion_lineas
    ''' with Servicio_bono_facturado&gt;0.
    ''' </summary>
    Dim strTipoVenta As String

    'calculos para el tamaño del formulario
    Dim ScaleWidth As Double
    ''' <summary>
    ''' ScaleWidth and ScaleHeight hold the base size each rescale starts from; every resize path
    ''' resets the form to them, scales, then stores the resulting size as the new base.
    ''' </summary>
    Dim ScaleHeight As Double
    ''' <summary>
    ''' Last window state other than Minimized, read by the Resize handler to tell a restore from
    ''' maximised apart from a plain resize.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Built on the constructor's connection; FacturaTieneDeuda is the only call made on it here.
    ''' </summary>
    Dim GestionVentas As Caja.Venta
    ''' <summary>
    ''' Receives the first prefijo of hseries_facturacion, or 0 when it is null.
    ''' </summary>
    Dim lblServicio_bono_facturado As Integer = 0
    Dim _conn As Utilidades.ConexionBD
    ''' <summary>
    ''' MirarModificacionesIdioma and cFacturaConsecutiva are set by CargarDatosMigracion and passed
    ''' unchanged to Update_BD_Local and Delete_BD_Local when the voucher is removed.
    ''' </summary>
    Dim MirarModificacionesIdioma As Boolean = False
    Dim cFacturaConsecutiva As String = ""
    ''' <summary>
    ''' idcliente of the first BONO line whose Id_bono equals AppServices.empresa; stays 0 when
    ''' there is none.
    ''' </summary>
    Dim lblIdCliente_factura As Long = 0

    Private lblUsuarioBono As String = ""
    Private lblseriefacturaBono As String = ""

#Region "eventos"


    ''' <summary>
    ''' Holds the panel being built in poneAdatosIniciales; after loading it refers to the last one
    ''' created, while clicks reach ObtenerBono with the clicked panel as argument.
    ''' </summary>
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

#End Region

    ''' <summary>
    ''' Codigo of the chosen entry, i.e. its idEmpleadoEntrada, passed as the last argument of
    ''' Update_BD_Local.
    ''' </summary>
    Dim lblUsuarioCliente_ID As Long = 0
    Private lblUsuarioCliente As String = ""
    ''' <summary>
    ''' serviciosUtilizados of the voucher line, the same value FacturaTieneDeuda is checked with.
    ''' </summary>
    Dim iNumeroSesionesUtilizadas As Long = 0

    ''' <summary>
    ''' Only stores the voucher number and sale type; nothing is read until Load, so both are in
    ''' place before PantallaInicial uses them.
    ''' </summary>
    Public Sub New(ptipoVenta As String, pnumbono As Long)

        ' This connection feeds GestionVentas; Load later replaces _conn with a new one, which the
        ' queries and writes then use.
        _conn = New Utilidades.ConexionBD(AppServices.gc)
        GestionVentas = New Caja.Venta(_conn)
        mandar = New Colorear(AppServices.gc, AppServices.idioma, AppServices.Escaner, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "_" & Me.GetType().ToString)
        ' lanzarPrincipal runs InitializeComponent, so designer controls exist only after this
        ' call.
        lanzarPrincipal()
        iEliminar = pnumbono
        strTipoVenta = ptipoVenta
    End Sub
    ''' <summary>
    ''' Sets up the designer controls, colours them, scales the form from its designer size to the
    ''' dimensions ObtenerDimensiones supplies, records the result as the first base size and
    ''' registers the form with AppServices.
    ''' </summary>
    Sub lanzarPrincipal()

        ' llamada necesaria para el diseñador.
        InitializeComponent()
        mandar.ColorearFormulario(Me)

        AppServices.FormLayout.ObtenerDimensiones(ScaleWidth, ScaleHeight)
        AppServices.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, ScaleWidth, ScaleHeight, True)
        ' The base is the size the form actually has after scaling, which the resize handlers then
        ' scale from.
        ScaleWidth = Me.Width
        ScaleHeight = Me.Height
        AppServices.RegistrarFormulario(Me)
    End Sub

    ''' <summary>
    ''' The drag starts from the current size, so that size becomes the base.
    ''' </summary>
    Private Sub frm_EliminacionBono_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ScaleWidth = Me.Width
        ScaleHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Example: base 800x600 dragged to 1000x750; the form is set back to 800x600, CambiarTamaño
    ''' scales from 800x600 to 1000x750, and the size it ends at becomes the new base.
    ''' </summary>
    Private Sub frm_EliminacionBono_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim anchoActual As Double = Me.Width
        Dim altoActual As Double = Me.Height
        Me.Width = CInt(ScaleWidth)
        Me.Height = CInt(ScaleHeight)
        AppServices.FormLayout.CambiarTamaño(Me, ScaleWidth, ScaleHeight, anchoActual, altoActual, False)
        ScaleWidth = Me.Width
        ScaleHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Maximizing and restoring from maximized do not raise ResizeBegin or ResizeEnd, so they are
    ''' scaled here from the last base.
    ''' </summary>
    Private Sub frm_EliminacionBono_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' True only when the window is Normal now and the last recorded non-minimised state was
        ' Maximized, which is the restore case.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' Minimized is never stored, so after a minimise and restore the earlier state is still
        ' known.
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        ' Both cases rescale just as ResizeEnd does, from the stored base to the size the window
        ' has just taken.
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then
            Dim anchoActual As Double = Me.Width
            Dim altoActual As Double = Me.Height
            Me.Width = CInt(ScaleWidth)
            Me.Height = CInt(ScaleHeight)
            AppServices.FormLayout.CambiarTamaño(Me, ScaleWidth, ScaleHeight, anchoActual, altoActual, False)
            ScaleWidth = Me.Width
            ScaleHeight = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' ReducirResolucion rescales the restore itself, so Resize must not rescale it again.
        EstadoAnterior = FormWindowState.Normal
        AppServices.FormLayout.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each MouseMove/MouseLeave pair shows its info label only while the pointer is over the
    ''' matching control.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' Moves the colour scheme index forward and repaints the whole form with it.
        mandar.AumentarIndicecol()
        mandar.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself on the first tick, then Frame4 is made to end one pixel
    ''' above lbIdiomas.
    ''' </summary>
    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 1
    End Sub

    ''' <summary>
    ''' Reads only the first row of hfacturacion_lineas, unfiltered, and sets both flags from its
    ''' NumeroRelacionadoBono: null or "" gives True with an empty number, "0" or "2" gives True
    ''' with that row's NumFactura, and any other value or no row leaves False and "". Example: "2"
    ''' with NumFactura 15 gives True and "15".
    ''' </summary>
    Public Sub CargarDatosMigracion()

        ' Resetting first keeps a second call through the public PantallaInicial from inheriting
        ' the previous values.
        cFacturaConsecutiva = ""
        MirarModificacionesIdioma = False
        Dim strConsSql As String
        strConsSql = "SELECT hfacturacion_lineas.NumeroRelacionadoBono ,hfacturacion_lineas.servicio_bono_facturado ,hfacturacion_lineas.tipoLinea,hfacturacion_lineas.IdCliente,hfacturacion_lineas.numFactura FROM hfacturacion_lineas"
        Dim readerConsSql As DataTableReader
        readerConsSql = _conn.ConsultaBD_DataTableReader(strConsSql)
        If readerConsSql.Read = True Then
            If IsDBNull(readerConsSql!NumeroRelacionadoBono) = True Then
                MirarModificacionesIdioma = True
                cFacturaConsecutiva = ""
            Else
                If readerConsSql!NumeroRelacionadoBono = "" Then
                    MirarModificacionesIdioma = True
                    cFacturaConsecutiva = ""
                End If
                If readerConsSql!NumeroRelacionadoBono = "0" Then
                    MirarModificacionesIdioma = True
                    ' Appending "" turns a null NumFactura into an empty string rather than
                    ' failing the assignment.
                    cFacturaConsecutiva = readerConsSql!NumFactura & ""
                End If
                If readerConsSql!NumeroRelacionadoBono = "2" Then
                    MirarModificacionesIdioma = True
                    cFacturaConsecutiva = readerConsSql!NumFactura & ""
                End If
            End If
        End If

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the connection that later queries and writes use, then loads the TicketBai state that
    ''' EliminarBono checks before registering a cancellation.
    ''' </summary>
    Private Sub frm_EliminacionBono_Load(sender As Object, e As EventArgs) Handles Me.Load

        _conn = New Utilidades.ConexionBD(AppServices.gc)
        Dim FacturacionElectronicaConexion = New ConexionNet(_conn._conexion)
        ' AppServices.TieneTicketbai is shared application state, so a deletion follows whatever
        ' value the latest Load set.
        AppServices.TieneTicketbai = FuncionesComunes.TieneActivadoTicketbai(FacturacionElectronicaConexion)
        If AppServices.TieneTicketbai Then
            FuncionesComunes.CargarDatosTicketBai(FacturacionElectronicaConexion)
            AppServices.TicketBaiEnviosPendientes = FuncionesComunes.EnviosPendientesTicketBai(FacturacionElectronicaConexion)
        End If
        PantallaInicial()

    End Sub

    ''' <summary>
    ''' CargarDatosMigracion must run before any deletion, since EliminarBono passes its flags to
    ''' the local store; the voucher details are loaded last, after the panel list.
    ''' </summary>
    Public Sub PantallaInicial()

        CargarDatosMigracion()
        CargarDatosIniciales()
        poneAdatosIniciales()
        PonemeVariosClientes()
        AppServices.SuperWidth(Frame4)

    End Sub
    ''' <summary>
    ''' Two independent single-row reads; when a query returns nothing the matching field keeps its
    ''' previous value.
    ''' </summary>
    Public Sub CargarDatosIniciales()
        Dim strConsultaSQL As String

        strConsultaSQL = "SELECT prefijo from hseries_facturacion"
        Dim readerConsulta As DataTableReader
        readerConsulta = _conn.ConsultaBD_DataTableReader(strConsultaSQL)
        If readerConsulta.Read = True Then
            ' IIf evaluates both branches, but only the chosen one is assigned, so a null prefijo
            ' gives 0.
            lblServicio_bono_facturado = IIf(IsDBNull(readerConsulta!prefijo) = True, 0, readerConsulta!prefijo)
        End If

        ' The filter compares Id_bono with AppServices.empresa, not with the voucher number.
        strConsultaSQL = "SELECT hfacturacion_lineas.idcliente from hfacturacion_lineas WHERE  hfacturacion_lineas.tipoLinea='BONO' and Id_bono=" & AppServices.empresa & ""
        readerConsulta = _conn.ConsultaBD_DataTableReader(strConsultaSQL)

        If readerConsulta.Read = True Then
            lblIdCliente_factura = readerConsulta!idcliente
        End If

    End Sub

    ''' <summary>
    ''' Serves both help buttons; the topic is "FacturacionBonosTrabajadores" only when
    ''' NomFormHerramientas is "BonosTrabajadores", otherwise empty, and the file is Ayuda\Caja.chm
    ''' under the startup folder.
    ''' </summary>
    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim lugar As String
        lugar = ""
        If AppServices.NomFormHerramientas = "BonosTrabajadores" Then
            lugar = "FacturacionBonosTrabajadores"
        End If
        Call AppServices.FormLayout.AbrirAyuda(lugar, Application.StartupPath & "\Ayuda\Caja.chm")
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click

        ' Opened modeless with the shared application services; this form does not wait for it.
        Dim ident As New ConfRegional.frm_Principal(AppServices.gc, AppServices.idioma, AppServices.Escaner, AppServices.FormLayout, AppServices.grantotal)
        ident.Show()


    End Sub

    ''' <summary>
    ''' Late-bound: BackColor is resolved on the sender at run time, so whatever control raises
    ''' these handlers must have that property.
    ''' </summary>
    Private Sub Resaltar_MouseMove(sender As Object, e As EventArgs)
        sender.BackColor = mandar.ObtenerColor_Foco
    End Sub

    Private Sub Resaltar_MouseLeave(sender As Object, e As EventArgs)
        sender.BackColor = mandar.ObtenercolorTextBox

    End Sub
    ''' <summary>
    ''' Accepting deletes nothing; it places the entry frame over frHijo, and deletion starts only
    ''' when a panel in it is clicked.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        frEmpleados.Location = frHijo.Location
        frEmpleados.Visible = True
    End Sub


    ''' <summary>
    ''' Loads the voucher line with its client and management colour, fills the labels, and hides
    ''' the accept button when the invoice has debt.
    ''' </summary>
    Private Sub PonemeVariosClientes()
        Dim strTipo As String = "BonosTrab"
        ' Example: "BonosTrab" keeps the table name BonosTrab and adds tipoLinea='BONO'; "Venta"
        ' uses hfacturacion_lineas and adds Servicio_bono_facturado>0.
        If strTipoVenta <> "BonosTrab" Then
            strTipo = "hfacturacion_lineas"
        End If


        Dim strConsultaSql As String

        ' unds minus serviciosUtilizados >= 0 keeps lines with no more sessions used than units,
        ' and TOP 1 takes one such line for this Id_bono.
        strConsultaSql = "SELECT TOP 1 hfacturacion_lineas.serviciosUtilizados,hfacturacion_lineas.idservicio as serviciosv  ,clientef.nombre ,hfacturacion_lineas.Precio as caracteristicas,hfacturacion_lineas.unds as numsesiones ,clientef.picture as image ,clientef.sexo as edad  ,clientef.sexo ,gestion.Color ,hfacturacion_lineas.idcliente ,hfacturacion_lineas.fecha ,hfacturacion_lineas.fecha ,hfacturacion_lineas.serviciosUtilizados FROM  " & strTipo & " INNER JOIN clientef ON " & strTipo & ".idcliente = clientef.Numero INNER JOIN gestion ON clientef.empleado = gestion.empleado WHERE " & strTipo & ".unds-" & strTipo & ".serviciosUtilizados >=0" & IIf(strTipoVenta = "BonosTrab", " AND hfacturacion_lineas.tipoLinea='BONO'", " AND hfacturacion_lineas.Servicio_bono_facturado>0") & " AND " & strTipo & ".Id_bono" & "= " & iEliminar

        Dim readerConsulta As DataTableReader
        readerConsulta = _conn.ConsultaBD_DataTableReader(strConsultaSql)
        If readerConsulta.Read = True Then
            lblServicio.Tag = readerConsulta!serviciosv
            ' lblServicio shows the unit count, like lblNumSesiones, while its Tag keeps the
            ' service id.
            lblServicio.Text = readerConsulta!numsesiones
            lblNumSesiones.Text = readerConsulta!numsesiones
            lblCliente.Tag = readerConsulta!idcliente
            lblCliente.Text = readerConsulta!nombre
            ' The label takes serviciosUtilizados from bonosClientes, whereas
            ' iNumeroSesionesUtilizadas takes it from this row.
            lblSesionesUtil.Text = Obtenersesonesutilizadas(iEliminar)
            iNumeroSesionesUtilizadas = readerConsulta!serviciosUtilizados

            ' With debt the blinking frame appears and cmdAceptar is hidden, so the entry frame,
            ' and with it deletion, cannot be reached from that button.
            If GestionVentas.FacturaTieneDeuda(_conn, readerConsulta!serviciosUtilizados) = True Then
                frBonoDeuda.BackColor = mandar.ObtenercolorNieto
                frBonoDeuda.Visible = True
                cmdAceptar.Visible = False
            End If
            ' Appends to the current title, so a second PantallaInicial call adds the number
            ' again.
            lblTitulo.Text = lblTitulo.Text & " " & iEliminar
            lblTitulo.Tag = iEliminar
        End If


    End Sub


    ''' <summary>
    ''' Returns 1 when bonosClientes has no row with idFactura equal to the voucher; otherwise the
    ''' stored value converted to Integer.
    ''' </summary>
    Private Function Obtenersesonesutilizadas(ibono As Long) As Integer
        Obtenersesonesutilizadas = 1
        Dim strConsultaSql As String
        strConsultaSql = "SELECT serviciosUtilizados from bonosClientes WHERE idFactura=" & ibono
        Dim readerConsulta As DataTableReader
        readerConsulta = _conn.ConsultaBD_DataTableReader(strConsultaSql)
        If readerConsulta.Read = True Then
            Obtenersesonesutilizadas = readerConsulta!serviciosUtilizados
        End If
    End Function

    ''' <summary>
    ''' Builds one touch panel per distinct row of clients with BONO lines joined to hempleados on
    ''' clientef.empleado, limited to idseccion 0 and idEmpleadoEntrada other than 1, then shows
    ''' them all at once.
    ''' </summary>
    Private Sub poneAdatosIniciales()
        Dim npart As Integer = 1
        Dim listaImagenes As New List(Of Object)
        Dim strConsultaSql As String = "SELECT DISTINCT clientef.nombre ,clientef.Numero ,clientef.picture as images, hempleados.sexo, hempleados.empleado, hempleados.cargoEmpresa, hempleados.idEmpleadoEntrada, hempleados.idseccion" &
            " FROM hfacturacion_lineas INNER JOIN" &
            " clientef ON hfacturacion_lineas.idcliente = clientef.Numero" &
            " INNER JOIN" &
            " hempleados ON hempleados.idEmpleadoEntrada = clientef.empleado" &
            " WHERE hfacturacion_lineas.tipoLinea = 'BONO' " &
            " AND hempleados.idseccion=0 and idEmpleadoEntrada<>1 "
        Dim readerConsulta As DataTableReader

        readerConsulta = _conn.ConsultaBD_DataTableReader(strConsultaSql)
        While readerConsulta.Read
            objPanel_Empleado = New PanelTactil.ObjetoPanel
            If IsDBNull(readerConsulta!images) = False Then
                If readerConsulta!images.ToString.Length > 0 Then
                    ' The picture loads only when the name is non-empty and the file exists in
                    ' imagenes_empleados under the startup folder; otherwise the panel has none.
                    If IO.File.Exists(Application.StartupPath & "\imagenes_empleados\" & readerConsulta!images) = True Then
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\imagenes_empleados\" & readerConsulta!images)
                    End If
                End If
            End If

            ' A null cargoEmpresa gives an empty string through ToString and falls to the default
            ' button colour.
            If readerConsulta!cargoEmpresa.ToString.Length > 0 Then
                ' The value is read as an ARGB integer and its alpha forced to 255; e.g. 255 gives
                ' ARGB 0,0,0,255, then opaque blue.
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(readerConsulta!cargoEmpresa)))
            Else
                Dim lNum As Integer = npart Mod 7
                objPanel_Empleado.ColorBoton = mandar.ObtenercolorFondoBoton
            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleRight


            objPanel_Empleado.ColorLetraLabel = lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objPanel_Empleado.FuenteTextoBoton = New Font("Arial", 10, FontStyle.Bold)

            ' Panel text is empleado, "-", Numero; empleado "E1" with Numero 12 gives "E1-12".
            objPanel_Empleado.TextoLabel = readerConsulta!empleado & "-" & readerConsulta!Numero

            objPanel_Empleado.Anchor = AnchorStyles.Top + AnchorStyles.Bottom

            ' Arguments are positional: Codigo gets idEmpleadoEntrada, Nombre empleado, Apellidos
            ' Numero, RutaImagen images, ColorFondo sexo, Descripcion idseccion and Referencia
            ' nombre.
            Dim ob As New DatosEmpleado(readerConsulta!idEmpleadoEntrada.ToString, readerConsulta!empleado.ToString, readerConsulta!Numero.ToString, readerConsulta!images.ToString, readerConsulta!sexo.ToString, readerConsulta!idseccion.ToString, readerConsulta!nombre.ToString)
            objPanel_Empleado.Valor = ob
            ' Every panel shares ObtenerBono; the clicked panel arrives as its second argument.
            AddHandler objPanel_Empleado.ClickBoton, AddressOf ObtenerBono
            listaImagenes.Add(objPanel_Empleado)
            npart += 1
        End While

        panelEmpleados.MostrarLista(listaImagenes)

    End Sub
    ''' <summary>
    ''' Maps 1 to 4 onto the back colours of Zoom4 down to Zoom1; the Object is compared by late
    ''' binding, and any other value leaves the result at Color.Empty.
    ''' </summary>
    Private Function AsignarColor(oObject As Object) As Color

        Select Case oObject
            Case 1
                AsignarColor = fr_Zoom4.BackColor
            Case 2
                AsignarColor = fr_Zoom3.BackColor
            Case 3
                AsignarColor = fr_Zoom2.BackColor
            Case 4
                AsignarColor = fr_Zoom1.BackColor
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Reads the DatosEmpleado in the clicked panel's Valor; Codigo "7", Nombre "E1", Apellidos
    ''' "12" give ID 7 and "E1-12", matching the panel text, then the voucher is deleted.
    ''' </summary>
    Private Sub ObtenerBono(sender As Object, pObjetoPanel As PanelTactil.ObjetoPanel)

        Dim objPanel As New PanelTactil.ObjetoPanel
        objPanel = pObjetoPanel
        Dim ob As DatosEmpleado
        ob = objPanel.Valor
        lblUsuarioCliente_ID = CLng(ob.Codigo)
        lblUsuarioCliente = ob.Nombre & "-" & ob.Apellidos
        EliminarBono()
        ' Runs after EliminarBono() has already closed the form.
        frEmpleados.Visible = False

    End Sub

    ''' <summary>
    ''' Deletes the voucher in iEliminar and returns DialogResult.Yes, so a ShowDialog caller can
    ''' tell it was removed; cmd_Salir closes without setting it.
    ''' </summary>
    Private Sub EliminarBono()
        EliminarBono(CStr(iEliminar))
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    ''' <summary>
    ''' Public, so any voucher number can be passed in, but the TicketBai state and local-store
    ''' flags used are those left by the latest Load and CargarDatosMigracion.
    ''' </summary>
    Public Sub EliminarBono(numBono As String)

        If AppServices.TieneTicketbai = True Then
            Dim FacturacionElectronicaConexion = New ConexionNet(_conn._conexion)
            ' The cancellation gets its consecutive number and is stored under it before any
            ' attempt to send it.
            Dim NumFacturaConsecutivoAnulada As Long = FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(FacturacionElectronicaConexion)
            FuncionesComunes.GuardarAnulacionFacturaElectronica(FacturacionElectronicaConexion, NumFacturaConsecutivoAnulada)
            ' And does not short-circuit, so all three operands are evaluated; sending happens
            ' only in asynchronous mode with a non-empty certificate key and name, otherwise the
            ' record is marked pending.
            If AppServices.ModoAsincrono() And FuncionesComunes.claveCertificadoTicketbai.Length > 0 And
                        FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then

                Dim envTicketBai = New FacturacionElectronicaPV.AnulacionFacturaPV_T(FacturacionElectronicaConexion, CStr(NumFacturaConsecutivoAnulada), True)
                envTicketBai.Enviar()
            Else
                FuncionesComunes.PonerEstadoPendiente(FacturacionElectronicaConexion)
            End If

        End If
        ' The voucher rows to deactivate are matched on numBono, as the local copy below.
        Dim irdobono As Integer = _conn.GrabacionBD("UPDATE bonosClientes Set activado=0,time_stamp=getdate() WHERE idFactura=" & numBono)
        ' The same idFactura condition deactivates the invoice lines, stamped with the server's
        ' current time like the voucher rows.
        _conn.GrabacionBD("UPDATE hFacturacion_lineas Set activado=0,time_stamp=getdate() WHERE idFactura=" & numBono)
        ' The local copy is first updated to activado=0 and then its rows deleted, both with the
        ' migration flags; the update also records the chosen entry's ID.
        _conn.Update_BD_Local("bonosClientes", "activado=0,",
                              cFacturaConsecutiva, MirarModificacionesIdioma, "idFactura=" & numBono, True, "EliminarBono", "", "", lblUsuarioCliente_ID)
        _conn.Delete_BD_Local("bonosClientes", cFacturaConsecutiva, MirarModificacionesIdioma, "WHERE idFactura=" & numBono)
    End Sub


    ''' <summary>
    ''' Blinks the debt frame by swapping between the focus colour and the colour set when debt was
    ''' found.
    ''' </summary>
    Private Sub TmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If frBonoDeuda.BackColor = mandar.ObtenerColor_Foco Then
            frBonoDeuda.BackColor = mandar.ObtenercolorNieto
        Else
            frBonoDeuda.BackColor = mandar.ObtenerColor_Foco
        End If
    End Sub

    ''' <summary>
    ''' Immutable holder kept in each panel's Valor; its properties return the constructor arguments
    ''' unchanged.
    ''' </summary>
    Private Class DatosEmpleado
        Private _codigo As String
        Private _nombre As String
        Private _apellidos As String
        Private _rutaImagen As String
        Private _colorFondo As String
        Private _descripcion As String
        Private _referencia As String

        Public Sub New(pCodigo As String, pNombre As String, pApellidos As String, pRutaImagen As String, pColorFondo As String, pDescripcion As String, pReferencia As String)
            _codigo = pCodigo
            _nombre = pNombre
            _apellidos = pApellidos
            _rutaImagen = pRutaImagen
            _colorFondo = pColorFondo
            _descripcion = pDescripcion
            _referencia = pReferencia
        End Sub

        Public ReadOnly Property Codigo As String
            Get
                Return _codigo
            End Get
        End Property

        Public ReadOnly Property Nombre As String
            Get
                Return _nombre
            End Get
        End Property

        Public ReadOnly Property Apellidos As String
            Get
                Return _apellidos
            End Get
        End Property

        Public ReadOnly Property RutaImagen As String
            Get
                Return _rutaImagen
            End Get
        End Property

        Public ReadOnly Property ColorFondo As String
            Get
                Return _colorFondo
            End Get
        End Property

        Public ReadOnly Property Descripcion As String
            Get
                Return _descripcion
            End Get
        End Property

        Public ReadOnly Property Referencia As String
            Get
                Return _referencia
            End Get
        End Property
    End Class

End Class
