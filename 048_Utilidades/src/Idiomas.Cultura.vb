' Lo que la caja (007) lee de Idiomas: el idioma de partida de los textos y el de la sesión.
Partial Public Class Idiomas
    ''' <summary>El prefijo del idioma en que están escritos los formularios.</summary>
    Public Const idiomaDefecto As String = "esp"
    Public Const Espaniol As String = "esp"

    ''' <summary>El identificador (LCID) de la cultura de la sesión.</summary>
    Public ReadOnly Property LCID As Integer
        Get
            Return Threading.Thread.CurrentThread.CurrentCulture.LCID
        End Get
    End Property
End Class
