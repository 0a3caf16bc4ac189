' Sets up the cash-register form and controls how it opens and closes. Both constructors fill the
' shared AppGlobals state (connection, database wrapper, business name and code, resizer, document
' prefix, device id, language code) and call lanzarPrincipal last, so the later handlers read
' AppGlobals rather than fields. Load creates the current Venta, installs the key handler and,
' when TicketBaiActive is set, checks its settings and connectivity. Closing runs through
' ValidateSalesAndClose and then the FormClosing handler, and both can stop the exit while
' frModificandoCerrada is visible.
Imports System.Data.OleDb
Imports App
Imports ConteoCierreCaja
Imports Ticket
Imports System.Drawing.Printing
Imports FacturacionElectronicaPV
Imports LocucionVoz
Imports Utilidades
Imports Buscar
Imports PanelTactil

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults in this block are read from EmbeddedData when the form is built, so they cannot be
    ''' seen here; for Booleans any nonzero value gives True.
    ''' </summary>
    Private _hasLegacyFlag As Boolean = EmbeddedData.ReadInt32(46508) <> 0
    Private _currentUser As String = ""
    Private _lastSaleForm As frmUltimaVenta = LastSaleFormHolder.Instance
    Private _closedSalePanel As Panel = PanelHolder.Instance
    Private _editingClosedSale As Boolean = EmbeddedData.ReadInt32(46512) <> 0
    Private _isLoadingData As Boolean = EmbeddedData.ReadInt32(46516) <> 0
    ''' <summary>
    ''' HandleLoad replaces this with frSinConexion when the TicketBai connectivity check matches.
    ''' </summary>
    Private _activeOfflinePanel As Panel = PanelHolder.Instance

#Region "accesores"


    Private _bindingSource As BindingSource = New BindingSource


    Private _blinkTicks As Integer = EmbeddedData.ReadInt32(46520)
    Private _isCashClosed As Boolean = EmbeddedData.ReadInt32(46524) <> 0
    Private _allowDiscounts As Boolean = EmbeddedData.ReadInt32(46528) <> 0
    Private _autoPrint As Boolean = EmbeddedData.ReadInt32(46532) <> 0


    ''' <summary>
    ''' The Int32 read widens to Long.
    ''' </summary>
    Private _clockOffset As Long = EmbeddedData.ReadInt32(46536)


    ''' <summary>
    ''' Shared, so it is one value for all instances; HandleFormClosing reassigns it.
    ''' </summary>
    Private Shared _activeInstance As frm_Caja


#End Region

    ''' <summary>
    ''' Se le pasa la conexion, la base de datos, y lo que es para hacer su trabajo.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, ByVal tamaño As Redimensionar, idiomaTrad As String)
        AppGlobals.Connection = conexion
        AppGlobals.Database = New Utilidades.ConexionBD(AppGlobals.Connection)
        AppGlobals.BusinessName = disco
        AppGlobals.BusinessCode = proc
        ' The Colorear key is the assembly's simple name, a dot, then the full type name of the
        ' running instance.
        _colorizer = New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        AppGlobals.FormResizer = tamaño
        AppGlobals.DocumentPrefix = idiomaTrad
        ' Plain concatenation with no separator, so "AB" and "12" give "AB12", the same id as "A"
        ' and "B12".
        AppGlobals.DeviceId = AppGlobals.BusinessName & AppGlobals.BusinessCode
        AbroConexionInformes()
        AppGlobals.LanguageCode = obtenerNombreBD()
        ' Runs only after every AppGlobals value above is set.
        lanzarPrincipal()

    End Sub
    ''' <summary>
    ''' Constructor vacío por si se abre el formulario de caja suelto.
    ''' </summary>
    Public Sub New()

        AbroConexionInformes()

        ' Uses whatever BusinessName and BusinessCode AppGlobals already holds, since this
        ' constructor receives none.
        AppGlobals.LoadCompanyInfo(AppGlobals.BusinessName, AppGlobals.BusinessCode)

        ' Here the wrapper is opened first and the raw connection is taken from it, the reverse of
        ' the other constructor.
        AppGlobals.Database = Utilidades.ConexionBD.AbrirConexion()
        AppGlobals.Connection = AppGlobals.Database._conexion

        AppGlobals.FormResizer = New Utilidades.Redimensionar(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode)
        _colorizer = New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        AppGlobals.DeviceId = AppGlobals.BusinessName & AppGlobals.BusinessCode

        AppGlobals.LanguageCode = obtenerNombreBD()
        AppGlobals.DocumentPrefix = "esp"
        ' With no matching row the prefix stays "esp"; a DBNull text also falls back to "esp".
        Dim rd = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT texto FROM tb_Traduccion where idiomaAInsertar='esp'")
        If rd.Read Then
            AppGlobals.DocumentPrefix = IIf(IsDBNull(rd.Item(0)), "esp", rd.Item(0))
        End If
        ' The reader is closed before lanzarPrincipal runs.
        rd.Close()
        lanzarPrincipal()
    End Sub

    Private Sub ValidateSalesAndClose(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' cerrar starts from an embedded value and only the frModificandoCerrada check below can
        ' change it.
        Dim cerrar As Boolean = EmbeddedData.ReadInt32(39476) <> 0
        ' The open-ticket check applies only when TicketBaiActive or VeriFactuActive is set.
        ' Otherwise cerrar keeps its initial value.
        If AppGlobals.TicketBaiActive Or AppGlobals.VeriFactuActive Then
            If frModificandoCerrada.Visible Then
                cerrar = EmbeddedData.ReadInt32(39480) <> 0
                Dim valorRetorno = MsgBox("No puede salir de la aplicación hasta que no haya terminado de modificar el ticket", CType(EmbeddedData.ReadInt32(39484), MsgBoxStyle), "Caja")
            End If
        End If
        If cerrar Then

            ' Reads AppGlobals.CurrentSale, which HandleLoad creates, so this needs Load to have
            ' run first.
            Dim cantidadVentas As Integer = AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database)


            ' When the count is above the embedded limit the form stays open; otherwise salir runs
            ' and Close then raises HandleFormClosing.
            If cantidadVentas > EmbeddedData.ReadInt32(39488) Then
                MsgBox("No es posible cerrar la aplicación. Existen ventas activas asociadas a la tienda.", CType(EmbeddedData.ReadInt32(39492), MsgBoxStyle), ObjectHolder.Instance)
            Else
                AppGlobals.salir()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The steps after the first If run only when e.Cancel was not set there.
    ''' </summary>
    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If frModificandoCerrada.Visible Then
            MsgBox("No puede salir de la aplicación hasta que no haya terminado de modificar el ticket", CType(EmbeddedData.ReadInt32(39496), MsgBoxStyle), "Caja")
            ' Whether closing is actually cancelled depends on the embedded value, not on the
            ' message.
            e.Cancel = EmbeddedData.ReadInt32(39500) <> 0
            If e.Cancel Then Return
        End If
        If AppGlobals.ViewerConnected Then

            ' The viewer's result is stored but not checked.
            Dim mostrado As Boolean = AppGlobals.Viewer.MostrarTexto(AppGlobals.ViewerFirstLine, "Formulario Caja. Cerrando..")
        End If
        AppGlobals.salir()


        _activeInstance = CashierFormHolder.Instance
    End Sub

    Private Sub HandleLoad(sender As Object, e As EventArgs) Handles Me.Load
        AppGlobals.CurrentSale = New Venta(AppGlobals.Database)
        _utilities = New Utilidades.Utilidades1(AppGlobals.Database, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.LanguageCode, Application.StartupPath)
        ' When KeyPreview is True the form receives keys before its child controls, so
        ' HandleKeyDown runs first.
        KeyPreview = EmbeddedData.ReadInt32(39504) <> 0
        AddHandler Me.KeyDown, AddressOf HandleKeyDown
        PantallaInicial()
        If AppGlobals.TicketBaiActive Then
            ' Or evaluates all seven lengths; a match on any one of them opens the warning dialog
            ' and then resets TicketBaiActive from an embedded value.
            If FuncionesComunes.claveCertificadoTicketbai.Length = EmbeddedData.ReadInt32(39508) Or FuncionesComunes.NombrecertificadoTicketbai.Length = EmbeddedData.ReadInt32(39512) Or FuncionesComunes.dniTicketbai.Length = EmbeddedData.ReadInt32(39516) Or FuncionesComunes.tlfTicketbai.Length = EmbeddedData.ReadInt32(39520) Or FuncionesComunes.RazonTicketbai.Length = EmbeddedData.ReadInt32(39524) Or FuncionesComunes.CiudadTicketbai.Length = EmbeddedData.ReadInt32(39528) Or FuncionesComunes.ProvinciaTicketbai.Length = EmbeddedData.ReadInt32(39532) Then
                Dim posicion As New Point(EmbeddedData.ReadInt32(39536), EmbeddedData.ReadInt32(39540))
                Dim tamano As New Size(EmbeddedData.ReadInt32(39544), EmbeddedData.ReadInt32(39548))
                Dim aviso As New frmAvisoTicketbai(posicion, tamano)
                aviso.ShowDialog()
                AppGlobals.TicketBaiActive = EmbeddedData.ReadInt32(39552) <> 0
            End If
            ' ComprobarConexion becomes 1 or 0 and is compared with an embedded number. On a match
            ' it marks state pending on a ConexionNet over the same connection and places
            ' frSinConexion at cmd_TopProductos' top and cmd_Ayuda's left.
            If If(AppGlobals.ComprobarConexion(), 1, 0) = EmbeddedData.ReadInt32(39556) Then
                Dim conexionNet As New ConexionNet(AppGlobals.Database._conexion)
                FuncionesComunes.PonerEstadoPendiente(conexionNet)
                frSinConexion.Top = cmd_TopProductos.Top
                frSinConexion.Left = cmd_Ayuda.Left
                frSinConexion.Visible = EmbeddedData.ReadInt32(39560) <> 0
                _activeOfflinePanel = frSinConexion
                _isLoadingData = EmbeddedData.ReadInt32(39564) <> 0
                tmrSinConexion.Enabled = EmbeddedData.ReadInt32(39568) <> 0
            End If
        End If
    End Sub

    Private Sub HandleKeyDown(sender As Object, e As KeyEventArgs)
        ' This first value remains for offsets 0 to 10; only Case Else overwrites it.
        e.SuppressKeyPress = EmbeddedData.ReadInt32(39572) <> 0
        fr_UltimaVenta.Visible = EmbeddedData.ReadInt32(39576) <> 0
        Dim tecla As Integer = e.KeyValue
        ' The key code is shifted by an embedded base. Offsets 0 to 8 and 11 do nothing, 9 focuses
        ' ct_buscar_n and 10 focuses ct_buscar_c; a key equal to base plus 9 therefore moves focus
        ' to ct_buscar_n.
        Select Case tecla - EmbeddedData.ReadInt32(39580)
            Case 0 To 8, 11
            Case 9
                Dim enfocado As Boolean = ct_buscar_n.Focus()
            Case 10
                ct_buscar_c.Focus()
            Case Else
                e.SuppressKeyPress = EmbeddedData.ReadInt32(39584) <> 0
        End Select
    End Sub

End Class
