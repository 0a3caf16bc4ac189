Imports System.Data.OleDb
Imports Utilidades

''' <summary>
''' Botón centinela: FrmSeleccion lo guarda como "ningún botón de rango pulsado todavía".
''' </summary>
Friend NotInheritable Class ButtonHolder
    Friend Shared ReadOnly Instance As New Button
End Class

''' <summary>
''' Empleado centinela: GraficosVentasEmpleados lo recibe cuando el gráfico es de todos los empleados.
''' </summary>
Friend NotInheritable Class EmpleadoHolder
    Friend Shared ReadOnly Instance As New Empleado("", "", "", "", "", "", "")
End Class

Friend NotInheritable Class StringArrays
    ''' <summary>Matriz de textos con índices de 0 a ultimo, como Dim a(ultimo) As String.</summary>
    Friend Shared Function CreateArray(ByVal ultimo As Integer) As String()
        Return New String(ultimo) {}
    End Function
End Class

''' <summary>
''' Lectura de la configuración del establecimiento; esa tabla y sus claves no están en este repositorio,
''' así que ninguna opción está activada.
''' </summary>
Friend NotInheritable Class DB_SERID
    Friend Shared Function Leer_ConfigEstablecimiento(ByVal clave As String) As Boolean
        Return False
    End Function
End Class

''' <summary>
''' Estadística de ventas por producto: la pantalla no está en este repositorio; sólo la ventana única que
''' abre el botón de frmPrincipal.
''' </summary>
Public Class frmEstadXProducto
    Inherits Form
    Private Shared instancia As frmEstadXProducto

    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmEstadXProducto
        Get
            If instancia Is Nothing OrElse instancia.IsDisposed Then instancia = New frmEstadXProducto Else instancia.Activate()
            Return instancia
        End Get
    End Property
End Class
