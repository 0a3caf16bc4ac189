''' <summary>
''' The header of the language forms (Frame4: zoom and colour buttons) goes by the program the
''' database belongs to, as 042's QuitarBotonesConfiguracion does with the same panel: a "PC"
''' program hides it.
''' </summary>
Friend Module ObtenerImagenFondoIdioma_M02
    Friend Sub ObtenerImagenFondoIdioma(ByVal tipo_programa As String, ByVal panelbotones As Panel)
        If tipo_programa.Contains("PC") Then
            panelbotones.Visible = False
        End If
    End Sub
End Module
