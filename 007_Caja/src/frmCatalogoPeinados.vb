''' <summary>
''' El catálogo de peinados que la caja abre (botón Button3). Sus imágenes no están en este repositorio:
''' la ventana se abre vacía.
''' </summary>
Public Class frmCatalogoPeinados
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Catálogo de peinados"
        Size = New Size(800, 600)
    End Sub

End Class
