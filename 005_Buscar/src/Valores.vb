' Values this part reads and that are not in this repository: the hidden strings and numbers of
' frm_Principal (StringLookup, ConstantResolver), the texts of its lost Resources.resx and the SELECT
' heads of the sales schema (ART_*, SER_*, OFE_* columns) that BuildProductSearch and its siblings
' extend. Every member answers the empty value of its type.
Namespace Support
    Friend NotInheritable Class StringLookup
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class ConstantResolver
        Friend Shared Function Resolve(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace My.Resources
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property p_inputName As String = String.Empty
        Friend ReadOnly Property estado_buscando As String = String.Empty
    End Module
End Namespace

Friend Enum Consultas
    ProductosVentasMovil
    ServiciosVentas
    PackDeServcios
    Serv_Spa
End Enum

Friend Module Sentencias
    Friend Function Sentencias_Select(ByVal consulta As Consultas) As String
        Return String.Empty
    End Function

    ' The catalogues ConfigureVisibility gives the genre and language panels.
    Friend Const BUSCAR_EN_GENERO As String = "ID GENEROS"
    Friend Const BUSCAR_EN_LENGUA As String = "ID LENGUAS"
End Module
