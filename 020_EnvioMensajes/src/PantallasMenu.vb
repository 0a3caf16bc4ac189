' Las pantallas que el menú de mensajes abre y que ninguna parte de este repositorio tiene (envío puntual, gestor
' de plantillas, citas, lista de clientes): solo la ventana con lo que recibe, para que el menú la abra.
Imports System.Data.OleDb

Public Class frmMensaje
    Inherits Form
    Public ReadOnly Cliente As Integer, Texto As String
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String, cliente As Integer, texto As String)
        Me.Cliente = cliente
        Me.Texto = texto
    End Sub
End Class

Public Class frmPlantillas
    Inherits Form
    Shared instancia As frmPlantillas
    Public ReadOnly Buscar As Boolean
    Friend cadenaSeleccionada As String = ""
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String, buscar As Boolean)
        Me.Buscar = buscar
    End Sub
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String, buscar As Boolean) As frmPlantillas
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then instancia = New frmPlantillas(conexion, disco, proc, tam, idioma, buscar)
            Return instancia
        End Get
    End Property
End Class

Public Class frmCitas
    Inherits Form
    Shared instancia As frmCitas
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String) As frmCitas
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then instancia = New frmCitas
            Return instancia
        End Get
    End Property
End Class

''' <summary>La lista de clientes a los que va una promoción (cumpleaños, deudas, tarjetas que caducan): muestra la primera tabla de Datos.</summary>
Public Class frmListaClientesPromos
    Inherits Form
    Shared instancia As frmListaClientesPromos
    Public ReadOnly Datos As DataSet, Mensaje As String, Cumpleaños As Boolean
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String,
                   titulo As String, datos As DataSet, mensaje As String, cumpleaños As Boolean)
        Text = titulo
        Me.Datos = datos
        Me.Mensaje = mensaje
        Me.Cumpleaños = cumpleaños
        Dim rejilla As New DataGridView With {.Name = "gridClientes", .Dock = DockStyle.Fill, .ReadOnly = True}
        If datos.Tables.Count > 0 Then rejilla.DataSource = datos.Tables(0)
        Controls.Add(rejilla)
    End Sub
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tam As Utilidades.Redimensionar, idioma As String,
                                             titulo As String, datos As DataSet, mensaje As String, cumpleaños As Boolean) As frmListaClientesPromos
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then instancia = New frmListaClientesPromos(conexion, disco, proc, tam, idioma, titulo, datos, mensaje, cumpleaños)
            Return instancia
        End Get
    End Property
End Class
