' Clases de consulta de textos ocultos de esta parte: sus valores no están en este repositorio.
' Cada miembro devuelve el valor vacío de su tipo.
Namespace Global.StringPool
    Public NotInheritable Class EncodedStrings
        Public Shared Function ReadEncodedString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace

' Nombres de tablas, columnas y sentencias del diseñador de etiquetas (frm_disenoetiquetas): sus parámetros (Param_Etq),
' el diseño de cada etiqueta en su fila del catálogo Etiquetas (las marcas valen 1) y la migración (opción 142 de
' Opciones, como la lee 045).
Public NotInheritable Class StringsBD
    Public Shared ReadOnly CarpetaImagenesLogoEnv As String = "\ImagenesLogoEnv\", Catalog As String = "catalog",
        CodigoBarras As String = "CodigoBarras", CodigoEtiquetas As String = "Codigo", Color As String = "Color",
        DatosMigracion As String = "ValorCadena", etiqxcol As String = "etiqxcol", etiqxfila As String = "etiqxfila",
        ImpresoraElegida As String = "ImpresoraElegida", InitialCatalog As String = "initial catalog",
        LeerDatosMigracion As String = "SELECT ValorCadena, Valor FROM Opciones WHERE CodOpcion = 142", LetrasFP As String = "LetrasFP",
        margin_bottom As String = "margin_bottom", margin_left As String = "margin_left", margin_right As String = "margin_right",
        MostrarFormasPago As String = "MostrarFormasPago", Negrita As String = "Negrita", NegritaCodigo As String = "NegritaCodigo",
        NegritaColor As String = "NegritaColor", NegritaPvp As String = "NegritaPvp", NegritaTalla As String = "NegritaTalla",
        NombreCampo As String = "NombreCampo", Nombreetiqueta As String = "Nombre", NombreTabla As String = "Valor",
        numcharcol As String = "numcharcol", paperheight As String = "paperheight", paperwidth As String = "paperwidth",
        Param_Etq As String = "SELECT MostrarFormasPago, LetrasFP FROM Param_Etq", Pvp As String = "Pvp", SelectTodoFrom As String = "SELECT * FROM ",
        separacion As String = "separacion", Talla As String = "Talla", textHeight As String = "textHeight",
        textWidth As String = "textWidth", top As String = "top", WhereCodigoEtiqueta As String = " WHERE Codigo = "
End Class

' Nombres de tablas.
Public NotInheritable Class TablasBD
    Public Shared ReadOnly Etiquetas As String = "Etiquetas"
End Class

''' <summary>Columnas leídas por nombre.</summary>
Friend NotInheritable Class Campos
    Public Const Descripcion As String = "Descripcion"
End Class
