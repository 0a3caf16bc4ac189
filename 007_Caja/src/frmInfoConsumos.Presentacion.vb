' Readies the form for display: lanzarPrincipal translates it unless the language setting is
' Spanish, colors it, resizes it from its current width and height to the requested size, then
' moves it to the requested point.
Imports Utilidades.Cadenas
Imports Utilidades.Idiomas
Imports Utilidades.Sudoku
Imports Utilidades.Impresion
Imports Utilidades.BasesDeDatos
Imports Utilidades.Archivos
Imports Utilidades.InfoEquipo
Imports Utilidades.Programa
Imports System.Data.OleDb
Imports App

Partial Public Class frmInfoConsumos
    Inherits Form

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        ApplyTranslation()
        _colorizer.ColorearFormulario(Me)
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub

    Private Sub ApplyTranslation()
        ' Any setting other than "Español" makes the form be translated through the shared
        ' database connection.
        If AppGlobals.DocumentPrefix <> "Español" Then
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub
End Class
