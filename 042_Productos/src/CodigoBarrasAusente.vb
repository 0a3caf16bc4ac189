' Stand-in for the label printing of 011 CodigoBarras that the textile product screens open, which no file of
' 011 holds: an empty window, opened the way the callers open it; nothing is printed.
Imports System.Data.OleDb

Namespace Global.CodigoBarras

    ''' <summary>El tamaño de pantalla que la impresión de etiquetas recibe de las fichas de producto.</summary>
    Friend Class Redimensionar
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String)
        End Sub
    End Class

    ''' <summary>La impresión de etiquetas de un producto.</summary>
    Friend Class frmImprimirProductos
        Inherits Form
        Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String,
                       posicion As Point, medida As Size, producto As Integer, Optional unaEtiqueta As Boolean = False)
            Name = "frmImprimirProductos"
        End Sub
    End Class

End Namespace
