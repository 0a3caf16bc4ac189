' Lo que abren los menús de listados y ningún archivo tiene: los menús de listados de ticket, contables, folio y
' empleados que abre frmOpciones (ventanas vacías: su contenido no está en el repositorio), el gráfico de gastos del
' menú de estadísticas (el listado de gastos del periodo de 026) y el selector de proveedor y tipo de producto de
' los beneficios; la apertura desde los menús de lo que trabaja con el módulo Principal.
Imports Listados_Estadisticas_Stock_Agenda_Bonos

''' <summary>Un menú de listados que abre frmOpciones y que no está en el repositorio: una ventana vacía.</summary>
Public Class MenuListadosAusente
    Inherits Form
    Protected Shared Function Abrir(Of T As {MenuListadosAusente, New})(ByRef guardado As T) As T
        If guardado Is Nothing OrElse guardado.IsDisposed Then guardado = New T()
        Return guardado
    End Function
End Class

Public Class frmVentasTicket
    Inherits MenuListadosAusente
    Private Shared _instancia As frmVentasTicket
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, idioma As String) As frmVentasTicket
        Return Abrir(_instancia)
    End Function
End Class

Public Class frmVentasContables
    Inherits MenuListadosAusente
    Private Shared _instancia As frmVentasContables
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, idioma As String) As frmVentasContables
        Return Abrir(_instancia)
    End Function
End Class

Public Class frmVentasFolio
    Inherits MenuListadosAusente
    Private Shared _instancia As frmVentasFolio
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, idioma As String) As frmVentasFolio
        Return Abrir(_instancia)
    End Function
End Class

Public Class frmVentasEmpleados
    Inherits MenuListadosAusente
    Private Shared _instancia As frmVentasEmpleados
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, idioma As String) As frmVentasEmpleados
        Return Abrir(_instancia)
    End Function
End Class

''' <summary>Los gastos de caja del menú de estadísticas, por días o por meses: el listado de gastos del periodo de 026.</summary>
Public Class GraficosGastos
    Private ReadOnly posicionEspera As Point, tamañoEspera As Size, idiomaTrad As String, migracion As Boolean

    Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        idiomaTrad = _idiomaTrad
        migracion = _migracion
    End Sub

    Public Sub MostrarGastos(titulo As String, desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)
        Dim listado As New Listados_Estadisticas(Principal.con, Principal.conexionInformes, posicionEspera, tamañoEspera, Principal.col, Principal.tam, idiomaTrad, Principal.tipo_programa, migracion)
        listado.CrearListadoGastos(desde, hasta, tiendaSel)
    End Sub

    Public Sub MostrarReportGastosXMeses(titulo As String, desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato As String, comparado As Boolean)
        MostrarGastos(titulo, desde, hasta, List_Completo, tiendaSel, formato, comparado)
    End Sub
End Class

''' <summary>Pide el proveedor (CodProv, -1 todos) y el tipo de producto (Tipo: 0 manufacturas y multiproducto,
''' 1 productos finales, 2 menús, -1 todos) del listado de beneficios.</summary>
Public Class frmSeleccionProveedores
    Inherits Form
    Public CodProv As Long = -1, Tipo As Long = -1
    Private ReadOnly cbProveedor As New ComboBox With {.Name = "cbProveedor", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 10), .Width = 250}
    Private ReadOnly cbTipo As New ComboBox With {.Name = "cbTipo", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 40), .Width = 250}
    Private ReadOnly codigos As New List(Of Long) From {-1}

    Public Sub New()
        Name = "frmSeleccionProveedores"
        Text = "Proveedores"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(270, 110)
        cbProveedor.Items.Add("Todos")
        For Each p As DataRow In New UtilidadesNet.ConexionNet(Principal.con).ConsultaBD_DataTable("Select codigo, nombre from proveedores order by nombre").Rows
            codigos.Add(CLng(p("codigo")))
            cbProveedor.Items.Add(p("nombre").ToString())
        Next
        cbProveedor.SelectedIndex = 0
        cbTipo.Items.AddRange({"Todos", "Manufacturas y multiproducto", "Productos finales", "Menús"})
        cbTipo.SelectedIndex = 0
        Dim aceptar As New Button With {.Name = "cmdAceptar", .Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Point(10, 75)}
        Dim salir As New Button With {.Name = "cmdSalir", .Text = "Salir", .DialogResult = DialogResult.Cancel, .Location = New Point(120, 75)}
        Controls.AddRange({cbProveedor, cbTipo, aceptar, salir})
        AcceptButton = aceptar
        CancelButton = salir
    End Sub

    Private Sub frmSeleccionProveedores_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CodProv = codigos(cbProveedor.SelectedIndex)
        Tipo = cbTipo.SelectedIndex - 1
    End Sub
End Class

Friend Module AbrirListadosDePrincipal
    ''' <summary>La impresión de etiquetas, la búsqueda de clientes y los gráficos trabajan con los valores del módulo
    ''' Principal: los menús que los abren se los dan.</summary>
    Friend Sub PasarAPrincipal(conexion As OleDbConnection, conexionInformes As OleDbConnection, disco As String, proc As String, idioma As String)
        Principal.con = conexion
        Principal.conexionInformes = conexionInformes
        Principal.disco_num = disco
        Principal.procesador = proc
        Principal.Idterminal = disco & proc
        Principal.idioma = idioma
        Principal.tam = New UtilidadesNet.RedimensionarNet(conexion, disco, proc)
        Principal.col = New UtilidadesNet.ColorearNet(conexion, disco, proc, "Listados")
    End Sub

    Friend Sub AbrirEtiquetas(conexion As OleDbConnection, conexionInformes As OleDbConnection, disco As String, proc As String, idioma As String)
        PasarAPrincipal(conexion, conexionInformes, disco, proc, idioma)
        Dim etiquetas As New frmImprimirEtiquetas
        etiquetas.Show()
    End Sub
End Module
