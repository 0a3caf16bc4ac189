' Stand-in for the stock listings of part 031_ListadosPrincipal called by 047_Stock, which that part does not hold
' and which is not in the build: the listings screen and the sort-order dialog open empty (the dialog answers
' Cancel unless a caller sets its result), and each product listing asked for is kept in Listados for a test.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Utilidades

Public Class frmListadosStock
    Inherits Form
    Private Shared _instance As frmListadosStock

    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String) As frmListadosStock
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New frmListadosStock With {.Name = "frmListadosStock"}
            Return _instance
        End Get
    End Property
End Class

Public Class frmOrdenListado
    Inherits Form
    Public orden As String = ""

    Public Sub New(tipo As Object, conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar)
        Name = "frmOrdenListado"
    End Sub
End Class

Public Class Generales
    Public Shared ReadOnly Listados As New List(Of Object())

    Public Sub New(conex As ConexionBD, conexInforme As ConexionBD, colores As Colorear, tamaño As Redimensionar, idioma As String, tipoPrograma As String, cargarInformes As Boolean)
    End Sub

    Public Sub CrearListadoProductos_DesdeStock(Optional filtro As String = "", Optional tipo As Object = Nothing, Optional listado As Object = Nothing,
                                                Optional codigo As Integer = 0, Optional titulo As String = "", Optional todos As Boolean = False, Optional orden As String = "")
        Listados.Add(New Object() {filtro, tipo, listado, codigo, titulo, todos, orden})
    End Sub
End Class
