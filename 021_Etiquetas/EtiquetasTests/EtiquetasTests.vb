Imports System.Windows.Forms
Imports Etiquetas

Public Class EtiquetasTests
    Inherits PruebaConBaseDatos

    Private Function Tamaño() As Utilidades.Redimensionar
        Return New Utilidades.Redimensionar(cn, "D1", "P1")
    End Function

    ' Trabajo 1: el menú, como lo abre el inicio; Nuevo abre el catálogo de etiquetas.
    <Fact>
    Public Sub ElMenuAbreElCatalogo()
        Dim f As New FrmMenu(cn, "D1", "P1", Tamaño(), "es")
        f.Show()
        Application.DoEvents()
        Ctl(Of Button)(f, "btnuevo").PerformClick()
        Application.DoEvents()
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(x) TypeOf x Is frm_principal)
    End Sub

    ' Trabajo 2: el catálogo lista los diseños de la tabla Etiquetas (un día mayor que 12 rompía la fecha).
    <Fact>
    Public Sub ElCatalogoListaLosDisenos()
        Ejecutar("INSERT INTO Etiquetas (Codigo, Nombre, Fecha, TipoEtiqueta) VALUES (7, 'Precios', #2024-03-25#, '1')")
        Dim f As New frm_principal(cn, "D1", "P1", Tamaño(), "es")
        f.Show()
        Application.DoEvents()
        Dim grid = Ctl(Of DataGridView)(f, "grid_etiquetas")
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("Precios", grid.Rows(0).Cells(1).Value)
        Assert.Equal("25/03/2024", grid.Rows(0).Cells(3).Value)
    End Sub
End Class
