Imports System.Data.OleDb
Imports App
Imports Utilidades
Imports PanelTactil

' Lo que el código de frm_Caja llama y ningún fichero tenía: el arranque del formulario (lanzarPrincipal,
' AbroConexionInformes, obtenerNombreBD, CargarDatosIniciales), el empleado y el cliente de la venta, los
' grupos de artículos y sus botones táctiles, la configuración de la caja y los textos de sus avisos.
Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region "Búsqueda de clientes (005): columnas de la fila elegida unidas por ""_"", """" pide un cliente nuevo"

    Private Const gSeparadorTagCliente As String = "_"

    Private Enum gTagCliente
        id_cliente = 0
        codigo = 0
    End Enum

    Private NotInheritable Class rutaSiguiente
        Public Const Nuevo As String = ""
    End Class

    Private NotInheritable Class Valores
        Public Const Cancelado As String = "NINGUNO"
        Public Const NuevoCliente As String = ""
    End Class

#End Region

#Region "Valores de la caja"

    ' Vista de los artículos: 0 la táctil (AppGlobals.RetryCount, leído de la configuración).
    Private Enum TipoItem
        SERVICIO = 0
        CLASICA = 1
    End Enum

    ' Tipos de licencia que da Utilidades1.ObtenerTipoLic.
    Private NotInheritable Class TipoLicencia
        Public Const activacion_provisional As String = "2"
    End Class

    ' Lo que frm_Caja.S pide por número: sus valores no están en este repositorio.
    Private Shared Function S(numero As Integer) As String
        Return String.Empty
    End Function

    Private Const GC_Si As String = "S"
    Private Const VERDADERO As String = "verdadero"
    Private Const gEstadoCerrada As String = "cerrada"
    Private Const LC_Presupuesto As String = "PRESUPUESTO"
    Private Const ModificacionPresupuestos As String = "PRESUPUESTOS"
    Private Const ClientePrivado As String = "0"
    Private Const gEmpresaNombre As String = "EMPRESA"
    Private Const CLIENTE_MOSTRADOR As Long = 0
    Private Const ID_NO_VALIDO As Long = -1
    Private Const BORDE_FORMULARIO As Integer = 4
    Private Const BAJADA_DE_PANELES As Integer = 10
    Private Const codigoSeparador As String = "|"
    Private Const ventaFiscal As Boolean = True
    Private Const ImprimirTicketFinVenta As Boolean = True
    Private Const ColorFondoEstandar As String = "''"
    Private Const FORMA_PAGO As String = "Forma de pago: "
    Private Const FORMA_PAGO_DEFECTO As String = "Forma de pago: EFECTIVO"
    Private Const Caja_Nombre_Formulario As String = "Caja"
    Private Const SQLClientesSelectCod As String = "SELECT Codigo AS pc_codigo, Nombre AS pc_nombre, Apellido AS pc_apellidos, Ruc AS pc_campo_cliente, 0 AS pc_tienedeposito, 0 AS pn_descuento, 0 AS porcdescuentofichcliente FROM CLIENTES WHERE Codigo = "

    ' Moneda de la venta: la de la configuración regional.
    Private ReadOnly Property MonedaCode As String
        Get
            Return Globalization.RegionInfo.CurrentRegion.ISOCurrencySymbol
        End Get
    End Property
    Private ReadOnly Property MonedaCambio As Double
        Get
            Return 1
        End Get
    End Property
    Private ReadOnly Property MonedaSimbolo As String
        Get
            Return Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        End Get
    End Property

    ' Tipos de consumo de frmInfoConsumos y el grupo con el que se vende cada uno.
    Private Const Consumo As String = "Consumo"
    Private Const Ingreso As String = "Ingreso"
    Private Const Consumos_propios As String = "S"
    Private Const Obsequios_recibidos As String = "PV"
    Private Const Todo As String = "S"
    Private Const Bono As String = "PV"

    Private NotInheritable Class MensajesVarios
        Public Const Consumos_Bonos As String = "Consumo de bonos"
        Public Const Dar_Consumo_PackSpa As String = "Consumo de packs spa"
        Public Const Dar_Consumo_Bono As String = "Consumo de packs de servicios"
    End Class

    Private NotInheritable Class ACCS
        Public Shared ReadOnly Property SimboloMoneda As String
            Get
                Return Globalization.RegionInfo.CurrentRegion.CurrencySymbol
            End Get
        End Property
    End Class

    ' Tipos de los listados "Top" (AppGlobals.LoadReportGrid).
    Private NotInheritable Class ProductosSqlSvr
        Public NotInheritable Class TipoDato
            Public Const SERVICIOS As String = "SERVICIOS"
            Public Const PRODUCTOS As String = "PRODUCTOS"
            Public Const PACKS As String = "PACKS"
            Public Const CLIENTES As String = "CLIENTES"
        End Class
    End Class

    Private Shared ReadOnly MiParametro As New Parametro
    Private NotInheritable Class Parametro
        ' Registros que cuenta Utilidades1.ComprobarLimiteItems.
        Public ReadOnly MisClientes As String = "CLIENTES"
    End Class

#End Region

#Region "Textos de los avisos"

    Private Const ModificandoVentaRealizada As String = "No se puede hacer mientras se modifica una venta cerrada."
    Private Const IngresoDatos As String = "Caja"
    Private Const SIN_PERMISO_DE_ACCION As String = "No se puede hacer mientras se modifica una venta cerrada."
    Private Const NO_VALIDO_CLIENTE_EMPLEADO As String = "El cliente no es válido."
    Private Const gAVISO_NO_PERMITIDO_EN_CAJAS_CERRADAS As String = "No se puede hacer mientras se modifica una venta cerrada."
    Private Const gTextoAdvertencia As String = "Advertencia"

    Private NotInheritable Class Principal
        Public Shared ReadOnly Property nomEmpresa As String
            Get
                Return AppGlobals.BusinessName
            End Get
        End Property
    End Class

    Private NotInheritable Class Idioma
        Public Const msg_NoModVtaCerrada As String = "No se puede hacer mientras se modifica una venta cerrada."
        Public Const msg_AttencionTitulo As String = "Atención"
    End Class

    Private NotInheritable Class _FRPrincipal
        Public Const Titulo As String = "Caja"
        Public NotInheritable Class Advertencia
            Public Const frmCajaModificandoCerrada As String = "No se puede hacer mientras se modifica una venta cerrada."
        End Class
        Public NotInheritable Class BotonNuevoInfo
            Public Const txtIngresarObs As String = "Guardar observación"
            Public Const txtNC As String = "Nueva observación de "
        End Class
    End Class

    ' Traducción de un texto suelto: la de TRADUCIDO cuando el idioma no es el de partida.
    Private NotInheritable Class Diccionario
        Public Shared Function Traduccion_Literal(texto As String) As String
            Return texto
        End Function
    End Class

#End Region

#Region "Configuración de la caja (tabla Configuracion)"

    Private Const gc_borderBoton_Default As String = "borderBoton_Default"
    Private Const gc_Texto_TT_Caja As String = "Texto_TT_Caja"
    Private Const gc_label_info As String = "label_info"
    Private Const gc_Hora_UltimaTicket_ms As String = "Hora_UltimaTicket_ms"
    Private Const gc_ConfirmarTodasVentas As String = "ConfirmarTodasVentas"
    Private Const gc_rutaVideosAyudas As String = "\Ayuda\Videos"
    Private Const gc_rutaVideosAyudasWEB As String = ""

    Private gb_GraficoActivado As Boolean
    Private gbMostrar_RealizarCuenta As Boolean
    Private gbMostrar_AyudaHtml As Boolean
    Private gb_MostrarAyudaBoton As Boolean = True
    Private gb_MostrarTarjetaRegalo As Boolean = True

    ''' <summary>El valor de un ajuste de la caja en Configuracion, "" si no está.</summary>
    Private Function FN_Configuracion(clave As String) As String
        Dim valor As String = ""
        Dim cmd As New OleDbCommand("SELECT Valor FROM Configuracion WHERE Campo = ?", AppGlobals.Connection)
        cmd.Parameters.AddWithValue("@clave", clave)
        Dim abierta As Boolean = AppGlobals.Connection.State = ConnectionState.Open
        If Not abierta Then AppGlobals.Connection.Open()
        Try
            Dim r As Object = cmd.ExecuteScalar()
            If r IsNot Nothing AndAlso Not IsDBNull(r) Then valor = r.ToString
        Finally
            If Not abierta Then AppGlobals.Connection.Close()
        End Try
        Return valor
    End Function

    ''' <summary>Los botones con borde: el estilo que guarda el ajuste borderBoton_Default.</summary>
    Private Sub FN_BorderBoton_Activado()
        Dim grosor As Integer = Val(FN_Configuracion(gc_borderBoton_Default))
        For Each b As Button In Botones(Me)
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderSize = grosor
        Next
    End Sub

    Private Function Botones(padre As Control) As List(Of Button)
        Dim lista As New List(Of Button)
        For Each c As Control In padre.Controls
            If TypeOf c Is Button Then lista.Add(CType(c, Button))
            lista.AddRange(Botones(c))
        Next
        Return lista
    End Function

    ''' <summary>El texto de ayuda de los botones, si la configuración lo tiene.</summary>
    Private Sub SetTextToolTips(clave As String)
        Dim texto As String = FN_Configuracion(clave)
        If texto = "" Then Exit Sub
        Dim ayuda As New ToolTip(_components)
        For Each b As Button In Botones(Me)
            ayuda.SetToolTip(b, texto)
        Next
    End Sub

    ''' <summary>El texto de la etiqueta de información (Label1), si la configuración lo tiene.</summary>
    Private Sub SetLabelInfo(clave As String)
        Dim texto As String = FN_Configuracion(clave)
        If texto <> "" Then Label1.Text = texto
    End Sub

    ''' <summary>Los colores de la barra de zoom (Frame4), los del colorizador.</summary>
    Private Sub ColorearBarra_Zoom()
        fr_Zoom1.BackColor = _colorizer.ObtenercolorZoom1
        fr_Zoom2.BackColor = _colorizer.ObtenercolorZoom2
        fr_Zoom3.BackColor = _colorizer.ObtenercolorZoom3
        fr_Zoom4.BackColor = _colorizer.ObtenercolorZoom4
    End Sub

    ''' <summary>Enter en una caja de texto pasa al control siguiente.</summary>
    Private Sub Desplazamiento_Foco()
        For Each t As TextBox In New TextBox() {txtValDinDep, txtobs}
            AddHandler t.KeyDown, Sub(s As Object, e As KeyEventArgs)
                                      If e.KeyCode = Keys.Enter Then Me.SelectNextControl(CType(s, Control), True, True, True, True)
                                  End Sub
        Next
    End Sub

#End Region

#Region "Arranque"

    Public Sub lanzarPrincipal()
        InitializeComponent()
        _colorizer.ColorearFormulario(Me)
        Dim ancho, alto As Double
        AppGlobals.FormResizer.ObtenerDimensiones(ancho, alto)
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, False)
        _totalAmount = Me.Width
        _changeAmount = Me.Height
        ' Los diálogos de la caja traducen sus textos con AppGlobals.Languages.
        AppGlobals.Languages = New Utilidades.Idiomas
        TranslateForm()
        Inicializar_Panelles_Inferior_Colores()
        _activeInstance = Me
    End Sub

    ''' <summary>La conexión a la base de los informes, junto al programa; se crea sin abrir.</summary>
    Public Sub AbroConexionInformes()
        AppGlobals.SecondaryConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb")
    End Sub

    ''' <summary>El nombre de la base de datos: el del fichero sin extensión, o el de la base en un servidor; en mayúsculas.</summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = Split(IO.Path.GetFileName(AppGlobals.Connection.DataSource), ".")(0)
        If LCase(AppGlobals.Connection.ConnectionString).Contains("uid") Or LCase(AppGlobals.Connection.ConnectionString).Contains("user") Then
            nombre = AppGlobals.Connection.Database
        End If
        Return UCase(nombre)
    End Function

    ''' <summary>Tras elegir empleado: la configuración de la caja, la vista de artículos y las secciones táctiles.</summary>
    Public Sub CargarDatosIniciales()
        AppGlobals.LoadBillingSettings(AppGlobals.Database, AppGlobals.DeviceId)
        CargarPanelesSecciones()
        cmd_VentasActivas.Text = cmd_VentasActivas.Text.Substring(0, cmd_VentasActivas.Text.IndexOf("(") + 1) & AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database) & ")"
    End Sub

#End Region

#Region "Empleado, cliente y artículos"

    ''' <summary>El empleado de la caja: su nombre, su ficha en la etiqueta y sus permisos.</summary>
    Friend Sub CambiarEmpleado(empleado As AppGlobals.MeasurementRecord)
        If empleado Is Nothing Then Exit Sub
        lbl_Empleado.Text = empleado.Name & " " & empleado.Unit
        lbl_Empleado.Tag = empleado
        AppGlobals.CurrentUser = empleado.Code
        CargarPermisosAdicionales(CLng(Val(empleado.Code)))
        imgEmp.Top = 50
        tmrEmpleado.Enabled = True
    End Sub

    ''' <summary>El cliente de una venta abierta de nuevo.</summary>
    Friend Sub RellenarInfoCliente(cliente As AppGlobals.MeasurementRecord)
        If cliente Is Nothing Then Exit Sub
        txtnomCliente.Text = cliente.Name & " " & cliente.Unit
        txtnomCliente.Tag = CLng(Val(cliente.Code))
    End Sub

    ''' <summary>Los artículos del grupo elegido (AppGlobals.ReceiptFooter) en la rejilla clásica.</summary>
    Public Sub MostrarGrupo()
        Dim sql As String
        Select Case AppGlobals.ReceiptFooter
            Case "PD"
                sql = "SELECT Codigo, Descripcion, Precio AS vp_precio_original, cste AS Costo, Seccion FROM Productos"
            Case "PV"
                sql = "SELECT ciPsCodigo AS Codigo, caPsNombre AS Descripcion, 0 AS vp_precio_original, 0 AS Costo, 0 AS Seccion FROM RaPackServiciostb WHERE F_BAJA IS NULL"
            Case "F"
                sql = "SELECT Codigo, Nombre AS Descripcion, 0 AS vp_precio_original, 0 AS Costo, Codigo AS Seccion FROM Secciones"
            Case Else
                sql = "SELECT CODIGO AS Codigo, cgcNombreServicio AS Descripcion, Precio AS vp_precio_original, Costo, 0 AS Seccion FROM SERVICIOS"
        End Select
        Dim tabla As New DataTable
        Try
            tabla.Load(AppGlobals.Database.ConsultaBD_DataTableReader(sql))
        Catch ex As Exception
        End Try
        _bindingSource.DataSource = tabla
        gridItems.DataSource = _bindingSource
    End Sub

    ''' <summary>Los artículos de la rejilla como botones táctiles del color de su sección.</summary>
    Public Sub MostrarTarifa(color As Color)
        Dim lista As New List(Of Object)
        Dim tabla As DataTable = TryCast(_bindingSource.DataSource, DataTable)
        If tabla IsNot Nothing Then
            For Each fila As DataRow In tabla.Rows
                Dim item As New AppGlobals.BoundsRecord(fila("Codigo").ToString, fila("Descripcion").ToString, "", "", "", 1, 0,
                                                         Val(fila("vp_precio_original").ToString), 0, 0, Val(fila("Costo").ToString))
                objpanel_Item = AppGlobals.CreateTouchButton(item, item.Name, "", AppGlobals.BackgroundColor, AppGlobals.SuccessColor, color, AppGlobals.SuccessColor)
                AddHandler objpanel_Item.ClickBoton, AddressOf VenderItemTactil
                lista.Add(objpanel_Item)
            Next
        End If
        PanelItems.MostrarLista(lista)
    End Sub

    Private Sub VenderItemTactil(sender As Object, e As ObjetoPanel)
        Venta(e.Valor)
    End Sub

    ''' <summary>Al elegir una sección táctil: sus artículos con el color de la sección.</summary>
    Private Sub CrearHijo(color As Color)
        MostrarTarifa(color)
    End Sub

    ''' <summary>Tras cambiar los colores: los botones de las secciones, con los colores nuevos.</summary>
    Private Sub RefreshPendingItems()
        CargarPanelesSecciones()
    End Sub

    ''' <summary>El tiempo transcurrido de la promoción en la etiqueta.</summary>
    Private Sub UpdateElapsedTime(inicio As DateTime, desfase As Long, etiqueta As Label)
        Dim transcurrido As TimeSpan = DateTime.Now - inicio + TimeSpan.FromSeconds(desfase)
        etiqueta.Text = CInt(Math.Floor(transcurrido.TotalHours)).ToString & ":" & transcurrido.Minutes.ToString("00")
    End Sub

#End Region

#Region "Eventos sin manejador"

    ''' <summary>Cambia entre la vista táctil y la clásica de los artículos.</summary>
    Private Sub CambiarVista(sender As Object, e As EventArgs) Handles lbl_Vista.Click
        Dim tactil As Boolean = Not fr_ItemsTactil.Visible
        fr_ItemsTactil.Visible = tactil
        fr_ItemsClasica.Visible = Not tactil
        gridInfoTactil.Visible = tactil
        lbl_Vista.Text = If(tactil, "CLASICA", "TACTIL")
    End Sub

    ''' <summary>El marco de la ventana, del color del marco de los botones.</summary>
    Private Sub PintarMarcoHijo(sender As Object, e As PaintEventArgs) Handles fr_Hijo.Paint
        Using lapiz As New Pen(_colorizer.ObtenerColor_MarcoBoton)
            e.Graphics.DrawRectangle(lapiz, 0, 0, fr_Hijo.Width - 1, fr_Hijo.Height - 1)
        End Using
    End Sub

    ''' <summary>El aviso de los datos de TicketBAI que faltan.</summary>
    Private Sub MostrarAvisoTicketbai(sender As Object, e As EventArgs) Handles picInfoTB.Click
        Dim aviso As New frmAvisoTicketbai(New Point(Me.Left + picInfoTB.Left, Me.Top + picInfoTB.Bottom), New Size(400, 200))
        aviso.ShowDialog()
    End Sub

    ''' <summary>La promoción se compra en un servicio que no está aquí: el botón y el título cierran su panel.</summary>
    Private Sub ComprarPromo(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click, Label33.Click
        frPromoAzure.Visible = False
        tmr_Promo_1.Enabled = False
    End Sub

    ''' <summary>El asistente, si su programa está junto al de la caja.</summary>
    Private Sub AbrirAsistente(sender As Object, e As EventArgs) Handles cmdAsistenteIA.Click
        Dim programa As String = IO.Path.Combine(Application.StartupPath, "AsistenteIA.exe")
        If IO.File.Exists(programa) Then Process.Start(programa)
    End Sub

#End Region

End Class
