' Clases de consulta de textos ocultos de esta parte: sus valores no están en este repositorio.
' Cada miembro devuelve el valor vacío de su tipo.
Namespace Global.StringPool
    Public NotInheritable Class EncodedStrings
        Public Shared Function ReadEncodedString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace

' Nombres de tablas, columnas, campos de diseño y sentencias de etiquetas: sus valores no están en este repositorio.
Public NotInheritable Class StringsBD
    Public Shared ReadOnly CarpetaImagenesLogoEnv As String = String.Empty, Catalog As String = String.Empty,
        CodigoBarras As String = String.Empty, CodigoEtiquetas As String = String.Empty, Color As String = String.Empty,
        DatosMigracion As String = String.Empty, etiqxcol As String = String.Empty, etiqxfila As String = String.Empty,
        ImpresoraElegida As String = String.Empty, InitialCatalog As String = String.Empty,
        LeerDatosMigracion As String = String.Empty, LetrasFP As String = String.Empty,
        margin_bottom As String = String.Empty, margin_left As String = String.Empty, margin_right As String = String.Empty,
        MostrarFormasPago As String = String.Empty, Negrita As String = String.Empty, NegritaCodigo As String = String.Empty,
        NegritaColor As String = String.Empty, NegritaPvp As String = String.Empty, NegritaTalla As String = String.Empty,
        NombreCampo As String = String.Empty, Nombreetiqueta As String = String.Empty, NombreTabla As String = String.Empty,
        numcharcol As String = String.Empty, paperheight As String = String.Empty, paperwidth As String = String.Empty,
        Param_Etq As String = String.Empty, Pvp As String = String.Empty, SelectTodoFrom As String = String.Empty,
        separacion As String = String.Empty, Talla As String = String.Empty, textHeight As String = String.Empty,
        textWidth As String = String.Empty, top As String = String.Empty, WhereCodigoEtiqueta As String = String.Empty
End Class

' Nombres de tablas: sus valores no están en este repositorio.
Public NotInheritable Class TablasBD
    Public Shared ReadOnly Etiquetas As String = String.Empty
End Class

''' <summary>Columnas leídas por nombre.</summary>
Friend NotInheritable Class Campos
    Public Const Descripcion As String = "Descripcion"
End Class
