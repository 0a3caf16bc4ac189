Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio): los nombres de base de
    ''' datos de cada programa, el id de la ayuda, la carpeta de imágenes de los botones y el texto que se
    ''' quita del título se perdieron con él y quedan vacíos.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property NombreBDFoodBar As String = ""
        Friend ReadOnly Property NombreBDDorverelFood As String = ""
        Friend ReadOnly Property NombreBDNorvelix As String = ""
        Friend ReadOnly Property NombreBDDorrezo As String = ""
        Friend ReadOnly Property NombreBDPriviDex As String = ""
        Friend ReadOnly Property NombreBDLorritro As String = ""
        Friend ReadOnly Property idAyudaProductos As String = ""
        Friend ReadOnly Property rutaimagenesBotonesPrincipal As String = ""
        Friend ReadOnly Property lblTituloDev As String = ""
        ' Imágenes de las fichas de libros y textil: marcadores en blanco.
        Friend ReadOnly Property Libro_Imagen As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
        Friend ReadOnly Property Imagen_general As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
        Friend ReadOnly Property PVBarraProductosTextBriletro As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
    End Module

End Namespace
