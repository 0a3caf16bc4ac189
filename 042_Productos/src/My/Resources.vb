Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio). Los nombres de base de datos
    ''' de cada programa se comparan con obtenerNombreBD, que da el nombre en mayúsculas; la ayuda de
    ''' productos de Lorritro es la página del título con ese sufijo (Redimensionar.AbrirAyuda), en la
    ''' carpeta de imágenes de los botones; del título se quitan los espacios, como en las otras fichas.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property NombreBDFoodBar As String = "FOODBAR"
        Friend ReadOnly Property NombreBDDorverelFood As String = "DORVERELFOOD"
        Friend ReadOnly Property NombreBDNorvelix As String = "NORVELIX"
        Friend ReadOnly Property NombreBDDorrezo As String = "DORREZO"
        Friend ReadOnly Property NombreBDPriviDex As String = "PRIVIDEX"
        Friend ReadOnly Property NombreBDLorritro As String = "LORRITRO"
        Friend ReadOnly Property idAyudaProductos As String = "_lorritro"
        Friend ReadOnly Property rutaimagenesBotonesPrincipal As String = "\Imagenes\Botones\"
        Friend ReadOnly Property lblTituloDev As String = " "
        ' Imágenes de las fichas de libros y textil: marcadores en blanco.
        Friend ReadOnly Property Libro_Imagen As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
        Friend ReadOnly Property Imagen_general As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
        Friend ReadOnly Property PVBarraProductosTextBriletro As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
    End Module

End Namespace
