Imports System.Data.OleDb
Imports App
Imports Utilidades
Imports PanelTactil

' Lo que el código de frm_Caja llama: el arranque del formulario (lanzarPrincipal,
' AbroConexionInformes, obtenerNombreBD, CargarDatosIniciales), el empleado y el cliente de la venta, los
' grupos de artículos y sus botones táctiles, la configuración de la caja y los textos de sus avisos. Las
' constantes que aquí valen lo que dice el código que las usa tapan las vacías de Constantes/ConstantesPantallas.
Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

#Region "Búsqueda de clientes (005): columnas de la fila elegida unidas por ""_"", """" pide un cliente nuevo"

    Private Const gSeparadorTagCliente As String = "_"

    Private NotInheritable Class rutaSiguiente
        Public Const Nuevo As String = ""
    End Class

    Private NotInheritable Class Valores
        Public Const Cancelado As String = "NINGUNO"
        Public Const NuevoCliente As String = ""
    End Class

#End Region

#Region "Valores de la caja"

    ' Tipos de licencia que da Utilidades1.ObtenerTipoLic.
    Private NotInheritable Class TipoLicencia
        Public Const activacion_provisional As String = "2"
    End Class

    Private Const ModificacionPresupuestos As String = "PRESUPUESTOS"
    ' Separa el código, el texto y la importancia de una observación (AppGlobals.UpdateObservation).
    Private Const codigoSeparador As String = "|"
    ' La parte de la sentencia de las secciones táctiles que da su color de fondo: ninguno.
    Private Const ColorFondoEstandar As String = "''"
    Private Const ventaFiscal As Boolean = True
    Private Const SQLClientesSelectCod As String = "SELECT Codigo AS pc_codigo, Nombre AS pc_nombre, Apellido AS pc_apellidos, Ruc AS pc_campo_cliente, 0 AS pc_tienedeposito, 0 AS pn_descuento, 0 AS porcdescuentofichcliente FROM CLIENTES WHERE Codigo = "

    ' Lo que frmInfoConsumos deja en TipoBono.
    Private Const Consumo As String = "Servicio"
    Private Const Ingreso As String = "Familiar"

    ' Los listados "Top", en el orden de los de AppGlobals.LoadReportGrid.
    Private NotInheritable Class ProductosSqlSvr
        Public NotInheritable Class TipoDato
            Public Const SERVICIOS As String = "Rubro"
            Public Const PRODUCTOS As String = "Local"
            Public Const PACKS As String = "Vendedor"
            Public Const CLIENTES As String = "Cliente"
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

    Private NotInheritable Class Principal
        Public Shared ReadOnly Property nomEmpresa As String
            Get
                Return AppGlobals.BusinessName
            End Get
        End Property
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

    ' Un texto suelto en el idioma de la caja: los textos están escritos en el de partida (español).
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
    ' La venta en curso al abrir la caja: ninguna.
    Private Const gc_Hora_UltimaTicket_ms As Long = 0
    Private Const gc_rutaVideosAyudas As String = "\Ayuda\Videos"
    Private Const gc_rutaVideosAyudasWEB As String = "Web"

    ' Si cada venta pide el empleado que la hace (ajuste ConfirmarTodasVentas).
    Private ReadOnly Property gc_ConfirmarTodasVentas As String
        Get
            Return FN_Configuracion("ConfirmarTodasVentas")
        End Get
    End Property

    ' Lo que la pantalla muestra de entrada: la ayuda y la tarjeta regalo, sin gráficos, cuenta ni ayuda HTML.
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
        _formWidth = Me.Width
        _formHeight = Me.Height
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

    ''' <summary>Tras elegir empleado: la configuración de la caja y el número de ventas activas.</summary>
    Public Sub CargarDatosIniciales()
        AppGlobals.LoadBillingSettings(AppGlobals.Database, AppGlobals.DeviceId)
        cmd_VentasActivas.Text = cmd_VentasActivas.Text.Substring(0, cmd_VentasActivas.Text.IndexOf("(") + 1) & AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database) & ")"
    End Sub

#End Region

#Region "Empleado, cliente y artículos"

    ''' <summary>El empleado de la caja: su nombre, su ficha en la etiqueta y sus permisos.</summary>
    Friend Sub CambiarEmpleado(empleado As AppGlobals.PersonRecord)
        If empleado Is Nothing Then Exit Sub
        lbl_Empleado.Text = empleado.Name & " " & empleado.Unit
        lbl_Empleado.Tag = empleado
        AppGlobals.CurrentUser = empleado.Code
        CargarPermisosAdicionales(CLng(Val(empleado.Code)))
        imgEmp.Top = 50
        tmrEmpleado.Enabled = True
    End Sub

    ''' <summary>El cliente de una venta abierta de nuevo.</summary>
    Friend Sub RellenarInfoCliente(cliente As AppGlobals.PersonRecord)
        If cliente Is Nothing Then Exit Sub
        txtnomCliente.Text = cliente.Name & " " & cliente.Unit
        txtnomCliente.Tag = CLng(Val(cliente.Code))
    End Sub

    ''' <summary>Los artículos del grupo elegido (AppGlobals.SaleMode) en la rejilla clásica.</summary>
    Public Sub MostrarGrupo()
        Dim sql As String
        Select Case AppGlobals.SaleMode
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
                Dim item As New AppGlobals.ItemRecord(fila("Codigo").ToString, fila("Descripcion").ToString, "", "", "", 1, 0,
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

    ''' <summary>Tras cambiar los colores: los botones de los artículos, con los colores nuevos.</summary>
    Private Sub RefreshPendingItems()
        MostrarTarifa(Drawing.Color.White)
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

    ''' <summary>El asistente (el programa PT72 de VariablesIniciales), si está junto al de la caja.</summary>
    Private Sub AbrirAsistente(sender As Object, e As EventArgs) Handles cmdAsistenteIA.Click
        AppGlobals.InitialVariables.AbrirAsistente()
    End Sub

#End Region

End Class
