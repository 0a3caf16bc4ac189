' The hidden strings and numbers of frm_Principal (StringLookup, ConstantResolver): their values are not in
' this repository, every member answers the empty value of its type. Then the two texts of its lost
' Resources.resx and the SELECT heads of the mobile sales schema (ART_*, SER_*, OFE_* columns) that
' BuildProductSearch and its siblings extend with " And ..." and order by FECHAHORA (code, then name first).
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
        Friend ReadOnly Property p_inputName As String = "Nombre"
        Friend ReadOnly Property estado_buscando As String = "Buscando..."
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
        Select Case consulta
            Case Consultas.ProductosVentasMovil
                Return "SELECT ART_CODART, ART_NOMBRE, PRE_PRECIO, ART_CODIGOBARRA FROM ARTICULOS_MOVIL WHERE ART_CODART IS NOT NULL"
            Case Consultas.ServiciosVentas
                Return "SELECT OFE_CODIGO, SER_NOMBRE, OFE_PRECIOVENTA FROM OFERTAS_MOVIL WHERE OFE_TIPO = 'SERVICIO'"
            Case Consultas.PackDeServcios
                Return "SELECT OFE_CODIGO, OFE_NOMBRE, OFE_PRECIOVENTA FROM OFERTAS_MOVIL WHERE OFE_TIPO = 'PACK'"
            Case Else
                Return "SELECT OFE_CODIGO, OFE_NOMBRE, OFE_PRECIOVENTA FROM OFERTAS_MOVIL WHERE OFE_TIPO = 'SPA'"
        End Select
    End Function

    ' The catalogues ConfigureVisibility gives the genre and language panels.
    Friend Const BUSCAR_EN_GENERO As String = "ID GENEROS"
    Friend Const BUSCAR_EN_LENGUA As String = "ID LENGUAS"
End Module
