' Lo que los menús de listados de esta parte usan y ningún archivo suyo tiene: los valores del programa
' (ProgramSupport), el diálogo del orden del listado de productos que pide 047, el constructor y el
' listado de productos de Generales, el constructor de frmEstadisticas que llama 020 y el de frmListadosStock.
Imports Listados_Estadisticas_Stock_Agenda_Bonos

Namespace Global.ProgramSupport
    ''' <summary>Los valores del programa que leen los formularios de listados; frmPrincipal los fija al abrirse.</summary>
    Public Module AppSettings
        Public ScreenLayout As Redimensionar
        Public FormColors As Colorear
        ' La base, el equipo (disco y procesador, y los dos juntos), el idioma y el nombre de la base que fija frmListadosGenerales.
        Public bd_pst As OleDbConnection
        Public nom_disco, nom_procesador, ruta, idiomaTraducir, nom_bd As String
        ' Lo que deja frmAvisoCopia: su traductor y el color de letra de su paleta.
        Public TraductorLanguage As Idiomas, ColorLetra As Color

        ' Los mismos valores con los nombres que lee frmAvisoCopia: la base, el equipo (lo que Colorear pide
        ' tras la conexión), el idioma y el coloreador, que el aviso cambia por el suyo.
        Public ReadOnly Property ConexionTrabajo As OleDbConnection
            Get
                Return bd_pst
            End Get
        End Property
        Public ReadOnly Property Usuario As String
            Get
                Return nom_disco
            End Get
        End Property
        Public ReadOnly Property cPerfilUsuario As String
            Get
                Return nom_procesador
            End Get
        End Property
        Public ReadOnly Property Idioma As String
            Get
                Return idiomaTraducir
            End Get
        End Property
        Public Property Colorear As Colorear
            Get
                Return FormColors
            End Get
            Set(value As Colorear)
                FormColors = value
            End Set
        End Property

        ''' <summary>El formulario principal del programa: el primero que se abrió.</summary>
        Public ReadOnly Property MainForm As Form
            Get
                Return Application.OpenForms(0)
            End Get
        End Property
    End Module

    ''' <summary>Textos ocultos de esta parte: sus valores no están en este repositorio; cada uno es la cadena vacía.</summary>
    Public Class StringTable
        Public Shared Function GetString(id As Integer) As String
            Return String.Empty
        End Function

        Public Shared Function Traducir(id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace

''' <summary>La ventana de listados de stock que se guarda al cerrarse (frmListadosStock).</summary>
Friend Module StockReportHolder
    Friend Value As frmListadosStock
End Module

''' <summary>Pide el orden del listado de productos; con Aceptar (OK) deja en orden la columna elegida.</summary>
Public Class frmOrdenListado
    Inherits Form
    Public orden As String = ""
    Private ReadOnly optCodigo As New RadioButton With {.Name = "optCodigo", .Text = "Por código", .Tag = "codigo", .Checked = True, .Location = New Point(10, 10)}
    Private ReadOnly optNombre As New RadioButton With {.Name = "optNombre", .Text = "Por nombre", .Tag = "descripcion", .Location = New Point(10, 40)}

    Public Sub New(tipo As Object, conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar)
        Name = "frmOrdenListado"
        Text = CStr(tipo)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(230, 110)
        Dim aceptar As New Button With {.Name = "cmdAceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Point(10, 75)}
        Dim salir As New Button With {.Name = "cmdSalir", .Text = "Salir", .DialogResult = DialogResult.Cancel, .Location = New Point(120, 75)}
        Controls.AddRange({optCodigo, optNombre, aceptar, salir})
        AcceptButton = aceptar
        CancelButton = salir
    End Sub

    Private Sub frmOrdenListado_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        orden = CStr(If(optNombre.Checked, optNombre.Tag, optCodigo.Tag))
    End Sub
End Class

Partial Public Class Generales
    Dim bd, bdInformes As ConexionBD

    Public Sub New(conex As ConexionBD, conexInforme As ConexionBD, colores As Colorear, tamaño As Redimensionar, idioma As String, tipoPrograma As String, cargarInformes As Boolean)
        bd = conex
        bdInformes = conexInforme
    End Sub

    ''' <summary>El listado de productos (código, nombre, precio, coste) que pide el stock, con su filtro y orden.</summary>
    Public Sub CrearListadoProductos_DesdeStock(Optional filtro As String = "", Optional tipo As Object = Nothing, Optional listado As Object = Nothing,
                                                Optional codigo As Integer = 0, Optional titulo As String = "", Optional todos As Boolean = False, Optional orden As String = "")
        CrearListado("Productos", titulo, "Select codigo, descripcion, precio, cste from productos" & If(filtro <> "", " where " & filtro, "") & If(orden <> "", " order by " & orden, ""))
    End Sub

    ''' <summary>Un listado general: las filas de la consulta (con sus valores) en la tabla informes, cada columna en la
    ''' primera libre de su tipo (Texto, Entero, Numerico, Fecha) y el título en Texto30; lo muestra el informe del
    ''' nombre, o el aviso de que no hay datos.</summary>
    Friend Sub CrearListado(informe As String, titulo As String, consulta As String, ParamArray valores As Object())
        bdInformes.GrabacionBD("Delete * from informes")
        Dim filas As New DataTable
        Using cmd As New OleDbCommand(consulta, bd._conexion)
            For Each valor In valores
                cmd.Parameters.AddWithValue("?", valor)
            Next
            Call New OleDbDataAdapter(cmd).Fill(filas)
        End Using
        Dim columnas As New List(Of String)
        Dim usadas As New Dictionary(Of String, Integer)
        For Each c As DataColumn In filas.Columns
            Dim tipo As String = "Numerico"
            Select Case Type.GetTypeCode(c.DataType)
                Case TypeCode.String : tipo = "Texto"
                Case TypeCode.DateTime : tipo = "Fecha"
                Case TypeCode.Int16, TypeCode.Int32, TypeCode.Int64 : tipo = "Entero"
            End Select
            usadas(tipo) = If(usadas.ContainsKey(tipo), usadas(tipo), 0) + 1
            columnas.Add(tipo & usadas(tipo))
        Next
        For Each fila As DataRow In filas.Rows
            Using cmd As New OleDbCommand("Insert into informes (" & String.Join(", ", columnas) & ", Texto30) values (" & String.Join(", ", columnas.Select(Function(x) "?")) & ", ?)", bdInformes._conexion)
                For Each valor In fila.ItemArray.Concat({titulo})
                    cmd.Parameters.Add(New OleDbParameter("?", valor))
                Next
                cmd.ExecuteNonQuery()
            End Using
        Next
        MostrarInforme(bdInformes._conexion, "Listados_Principal." & informe & ".rdlc")
    End Sub
End Class

''' <summary>Las estadísticas de correos enviados entre dos fechas (las abre 020).</summary>
Partial Class frmEstadisticas
    Public ReadOnly Desde As Date, Hasta As Date
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tam As Redimensionar, idioma As String, desde As Date, hasta As Date)
        InitializeComponent()
        Me.Desde = desde
        Me.Hasta = hasta
    End Sub
End Class

''' <summary>Lo que comparten los menús de listados: la base de informes y la petición del periodo.</summary>
Friend Module Informes
    ''' <summary>La base de los informes, Informes.accdb junto al programa.</summary>
    Friend Function AbrirInformes() As OleDbConnection
        Dim cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IO.Path.Combine(Application.StartupPath, "Informes.accdb"))
        cn.Open()
        Return cn
    End Function

    ''' <summary>El diálogo de fechas es el de 010 (frmFechas), que lee la conexión, el equipo, el tamaño y el idioma
    ''' de Holders.AppState, que solo la pantalla de deudas de 010 llena: los menús que lo abren le pasan los suyos.</summary>
    Friend Sub PasarA010(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String)
        Holders.AppState.Connection = conexion
        Holders.AppState.Disco = disco
        Holders.AppState.Procesador = proc
        Holders.AppState.FormResizer = tamaño
        Holders.AppState.Idioma = idioma
    End Sub

    ''' <summary>La ventana de informe del listado que ha llenado la tabla informes, o el aviso de que no hay datos (026).</summary>
    Friend Sub MostrarInforme(conexionInformes As OleDbConnection, informe As String)
        If CLng(New ConexionBD(conexionInformes).ConsultaBD_DataTable("Select count(*) from informes").Rows(0)(0)) > 0 Then
            Dim gr As New frmGrafico(conexionInformes)
            gr.ReportViewer1.LocalReport.ReportEmbeddedResource = informe
            gr.Show()
        Else
            Call New frmNoHayDatos().Show()
        End If
    End Sub

    Friend Function PedirFechas(dueño As Form, ByRef desde As Date, ByRef hasta As Date) As Boolean
        Dim fechas As New frmFechas(False, False)
        If fechas.ShowDialog(dueño) <> DialogResult.OK Then Return False
        desde = fechas.fechaDesde
        hasta = fechas.fechaHasta
        Return True
    End Function
End Module

''' <summary>El menú de listados de stock (lo abre 047): los movimientos de stock de 026 y el listado de productos.</summary>
Partial Public Class frmListadosStock
    Private components As System.ComponentModel.IContainer
    Private ReadOnly conexion, conexionInformes As OleDbConnection
    Private ReadOnly disco, proc, idioma As String
    Private ReadOnly tam As Redimensionar

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String)
        InitializeComponent()
        Me.conexion = conexion
        Me.disco = disco
        Me.proc = proc
        Me.tam = tamaño
        Me.idioma = idioma
        conexionInformes = AbrirInformes()
        cmdEntradaStock.Tag = "ENTRADAS" : cmdVentas.Tag = "VENTAS" : cmdDevoluciones.Tag = "DEVOLUCIONES"
        cmdRegularizaciones.Tag = "REGULARIZACIONES" : cmdInventarios.Tag = "INVENTARIOS" : cmdDevProveedor.Tag = "DEVOLUCIONES_PROVEEDOR"
        cmdTraspasos.Tag = "TRASPASOS" : cmdDevConsumo.Tag = "DEV_CONSUMO" : cmdBajasConsumo.Tag = "BAJAS_CONSUMO"
    End Sub

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmListadosStock
        Get
            If _savedInstance Is Nothing OrElse _savedInstance.IsDisposed Then _savedInstance = New frmListadosStock(conexion, disco, proc, tamaño, idioma)
            Return _savedInstance
        End Get
    End Property

    Private _botones As BotonesListados

    Private Sub Boton_Click(sender As Object, e As EventArgs) Handles cmdEntradaStock.Click, cmdVentas.Click, cmdDevoluciones.Click, cmdRegularizaciones.Click,
            cmdInventarios.Click, cmdDevProveedor.Click, cmdTraspasos.Click, cmdDevConsumo.Click, cmdBajasConsumo.Click, cmdProductos.Click,
            cmdBajoMinimo.Click, cmdProductosNoVendidos.Click, cmdProductosBajaRotacion.Click, cmdReImpresionPed.Click, cmd_Ayuda.Click, Bandera.Click
        If _botones Is Nothing Then _botones = New BotonesListados(Me, fr_botones, conexion, conexionInformes, disco, proc, tam, idioma)
        _botones.Pulsar(CType(sender, Control))
    End Sub
End Class
