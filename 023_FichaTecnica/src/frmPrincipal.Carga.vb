' Runs the main form of a product technical sheet. Each constructor sets up the connection, the
' drive and processor codes, the sizing object and the language, either from the caller or from
' the database, and then flags admin connections. Load wraps the same connection in a new
' ConexionBD and calls PantallaInicial, which fills the grids and combos and reads the product's
' fichaProducto row. The four section buttons share botonActual, botonAnterior and tmrMoverOpcion,
' which widens the pressed button while narrowing the one pressed before it. Each button calls
' ocultarSolapas before it shows its own panel.
Imports System.IO
Imports Utilidades

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "declaraciones"
    ''' <summary>
    ''' Set from cmdCaracteristicas.Width in PantallaInicial; the timer restores the previously
    ''' pressed button to this width.
    ''' </summary>
    Dim anchoCaracteristicas As Long
    Dim opcionEditable As Boolean = True
    Dim anchoActualOpciones As String = ""
    Dim idCargada As Long = 0
    Dim idDetalleCargado As Long = 0
    Dim buscarActivado As Long = 0
    Dim vieneDeBuscar As Boolean = False
    ''' <summary>
    ''' come114, buscarPor and buscarFecha are filled by CargarDatosIniciales and stay empty when
    ''' there is no matching row or the column is null.
    ''' </summary>
    Dim come114 As String = ""
    Dim buscarPor As String = ""
    Dim buscarFecha As String = ""
    Dim cliente As Integer = 0

    Dim redimensionar1 As Utilidades.Redimensionar
    Dim objIniciales As New Utilidades.VariablesIniciales
    Dim disco_g As String
    Dim proc_g As String
    Dim idiomaTraduccion As String
    Dim codigo_programa As String
    Dim databaseg As String
    Dim cliente_G As Long
    Dim perfil As Long = 0
    Dim agrupacion As String = ""
    Dim usuarioAdmon As Boolean = False
    ''' <summary>
    ''' Set to Nothing when the user leaves through cmd_Salir.
    ''' </summary>
    Private Shared instanciaPrincipal As frmPrincipal
#End Region

#Region "carga inicial"
    Dim conex As System.Data.OleDb.OleDbConnection
    Dim conRibbontroll As Utilidades.ConexionBD

    ''' <summary>
    ''' Uses the values the caller passes in; codigo_programa joins disco and proc, so disco "A" and
    ''' proc "01" give "A01", the ID_Producto looked up in CargarDatosIniciales.
    ''' </summary>
    Public Sub New(conexion As System.Data.OleDb.OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String, codigocliente As Long, codigoEmpleado As Long)
        InitializeComponent()
        conex = conexion
        conRibbontroll = New ConexionBD(conex)
        disco_g = disco
        proc_g = proc
        redimensionar1 = tamaño
        idiomaTraduccion = idiomaTrad
        Me.codigo_programa = disco_g & proc_g
        Me.cliente_G = codigocliente
        Me.perfil = codigoEmpleado
        AbroConexionInformes()
        databaseg = obtenerNombreBD()

        ' obtenemos la referencia a esta clase
        lanzarPrincipal()

        ' LCase makes the check case-insensitive, and either marker is enough; otherwise
        ' usuarioAdmon stays False and agrupacion stays empty.
        If LCase(conRibbontroll._conexion.ConnectionString).Contains("id-conexion-admin-1") Or LCase(conRibbontroll._conexion.ConnectionString).Contains("id-conexion-admin-2") Then
            usuarioAdmon = True
            agrupacion = "id-agrupacion-admin"
        End If

    End Sub 'New
    ''' <summary>
    ''' Builds its own connection and sizing object; disco_g and proc_g are passed to
    ''' ObtenerDisco_Procesador before Redimensionar and codigo_programa use them, and perfil stays
    ''' 0.
    ''' </summary>
    Public Sub New()
        Dim dta As DataTableReader
        InitializeComponent()

        ObtenerDisco_Procesador(disco_g, proc_g)
        conRibbontroll = ConexionBD.AbrirConexion()

        conex = conRibbontroll._conexion


        redimensionar1 = New Redimensionar(conex, disco_g, proc_g)
        Me.codigo_programa = disco_g & proc_g
        Me.cliente_G = 0
        AbroConexionInformes()
        databaseg = obtenerNombreBD()

        ' "COM" remains the language when the query returns no row or a null ID_IDIOMA; only the
        ' first row is read.
        idiomaTraduccion = "COM"
        dta = conRibbontroll.ConsultaBD_DataTableReader("SELECT ID_IDIOMA FROM CONJUNTO_CLIENTES_PROGRAMA")
        If dta.Read Then idiomaTraduccion = IIf(IsDBNull(dta.Item("ID_IDIOMA")), "COM", dta.Item("ID_IDIOMA"))

        ' obtenemos la referencia a esta clase
        lanzarPrincipal()

        If LCase(conRibbontroll._conexion.ConnectionString).Contains("id-conexion-admin-1") Or LCase(conRibbontroll._conexion.ConnectionString).Contains("id-conexion-admin-2") Then
            usuarioAdmon = True
            agrupacion = "id-agrupacion-admin"
        End If


    End Sub

#End Region

#Region "apertura y seleccion"

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        instanciaPrincipal = Nothing
        Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Replaces the constructor's wrapper with a new one over the same conex, so both
        ' constructors end with the same connection.
        conRibbontroll = New ConexionBD(conex)
        PantallaInicial()
    End Sub

    Public Sub PantallaInicial()

        sub_inicializardtpFichas()
        CargarDatosMigracion()

        CargarDatosIniciales()
        sub_cargarCodigogridFicha()
        cargarCombosCaracteristicas()

        ' Taken while no option button has been animated yet, because botonActual and
        ' botonAnterior are reset just below.
        anchoCaracteristicas = cmdCaracteristicas.Width

        botonActual = Nothing
        botonAnterior = Nothing
        ' obtenerNombreBD upper-cases the name, so it is compared in upper case.
        If databaseg.Contains("FRANCES") Then Frame4.Visible = False
    End Sub

    Public Sub CargarDatosIniciales()
        Dim Resultset14 As DataTableReader

        ' Single quotes in the code are doubled so the SQL literal stays intact; only the first
        ' matching row is read.
        Resultset14 = conRibbontroll.ConsultaBD_DataTableReader("SELECT * FROM fichaProducto WHERE ID_Producto='" & Replace(codigo_programa, "'", "''") & "'")
        If Resultset14.Read Then
            come114 = IIf(IsDBNull(Resultset14.Item("COME114")), "", Resultset14.Item("COME114"))
            cliente = IIf(IsDBNull(Resultset14.Item("ID_CLIENTE_PRODUCTO")), 0, Resultset14.Item("ID_CLIENTE_PRODUCTO"))
            buscarPor = IIf(IsDBNull(Resultset14.Item("buscarPor")), "", Resultset14.Item("buscarPor"))
            buscarFecha = IIf(IsDBNull(Resultset14.Item("buscarFecha")), "", Resultset14.Item("buscarFecha"))

        End If

    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click

        ' The help file name is the title in lower case without spaces, e.g. "Ficha Tecnica" gives
        ' "fichatecnica.chm" in the Ayuda folder; nothing happens if it is absent.
        If File.Exists(Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".chm") Then
            Dim q As Process = System.Diagnostics.Process.Start(Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".chm")
        End If

    End Sub


    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click


        Dim im As ConfRegional.frm_Principal
        ' Opens the regional settings form without blocking, sharing this form's connection,
        ' paths, sizing object and language.
        im = New ConfRegional.frm_Principal(conex, disco_g, proc_g, redimensionar1, idiomaTraduccion)

        im.Show()




    End Sub

    Private Sub ExtraerBoton()
    End Sub

    Private Sub cbObservaciones_GotFocus(sender As Object, e As EventArgs)
        ' sender is late-bound, so any control with a BackColor gets the focus color.
        sender.backcolor = objColorear.ObtenerColor_Foco
    End Sub
    Private Sub cbObservaciones_lostfocus(sender As Object, e As EventArgs)
        sender.backcolor = objColorear.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Each tick adds 12 px to botonActual and takes 12 from botonAnterior until the width passes
    ''' the gap to frOpciones. With Left 10 and frOpciones.Left 200 the gap is 190: width 180 grows
    ''' to 192, then the next tick sets 182, stops the timer and restores the previous button.
    ''' </summary>
    Private Sub tmrMoverOpcion_Tick(sender As Object, e As EventArgs) Handles tmrMoverOpcion.Tick
        ' botonActual is always set by the click handler that enabled the timer.
        If botonActual.Width > frOpciones.Left - botonActual.Left Then
            tmrMoverOpcion.Enabled = False
            botonActual.Width = frOpciones.Left - botonActual.Left - 8

            If botonAnterior Is Nothing = False Then
                botonAnterior.Width = anchoCaracteristicas

            End If

        Else
            botonActual.Width = botonActual.Width + 12

            If botonAnterior Is Nothing = False Then
                botonAnterior.Width = botonAnterior.Width - 12
            End If

        End If
    End Sub

    Private Sub cmdCaracteristicas_Click(sender As Object, e As EventArgs) Handles cmdCaracteristicas.Click
        ' Each section button keeps the previous selection so the timer can shrink it as the new
        ' one grows.
        botonAnterior = botonActual
        botonActual = sender
        tmrMoverOpcion.Enabled = True


        ocultarSolapas()
        frCaracteristicas.Visible = True
        Dim d = cbTextura.Focus
    End Sub

    Private Sub cmdTrabajosMoldeados_Click(sender As Object, e As EventArgs) Handles cmdTrabajosMoldeados.Click
        botonAnterior = botonActual
        botonActual = sender
        tmrMoverOpcion.Enabled = True


        ocultarSolapas()
        frMoldeados.Visible = True
        ' The molds panel is placed where frCaracteristicas sits so every section shares one spot.
        frMoldeados.Left = frCaracteristicas.Left
        frMoldeados.Top = frCaracteristicas.Top
        ' The zone array is set up before the molds grid is loaded.
        InicializarFicha(cmdZonaMF, TipoArray.dosDimensiones)

        sub_cargarCodigogridFichaMoldeados()
        txtTipoMolde.Focus()
        cmdEliminar.Visible = True
        cmdNuevoMoldeado.Visible = True

        cmdAceptarMoldeados.Visible = True
    End Sub
    ''' <summary>
    ''' Hides all four panels so that only the panel the caller then shows is visible.
    ''' </summary>
    Private Sub ocultarSolapas()
        frCaracteristicas.Visible = False
        frTrabajosColor.Visible = False
        frMoldeados.Visible = False
        frObservaciones.Visible = False
    End Sub

    Private Sub cmdTrabajosColor_Click(sender As Object, e As EventArgs) Handles cmdTrabajosColor.Click
        botonAnterior = botonActual
        botonActual = sender
        tmrMoverOpcion.Enabled = True


        ocultarSolapas()

        frTrabajosColor.Visible = True
        frTrabajosColor.Top = frCaracteristicas.Top
        frTrabajosColor.Left = frCaracteristicas.Left

        ' Stretches the accept button to the color grid's left edge and width.
        cmdAceptarColor.Left = gridColor.Left
        cmdAceptarColor.Width = gridColor.Width


        sub_cargarCodigogridFichaColor()
        txtProducto.Focus()
    End Sub

    Private Sub cmdObservaciones_Click(sender As Object, e As EventArgs) Handles cmdObservaciones.Click
        botonAnterior = botonActual
        botonActual = sender


        tmrMoverOpcion.Enabled = True


        ocultarSolapas()
        frObservaciones.Visible = True

    End Sub
#End Region


End Class
