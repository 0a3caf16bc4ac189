Imports System.Drawing.Printing

' Fields, aliases and small helpers of the print screen.
Partial Public Class frm_imprimiretiquetas

    ' The screen's database link, under the name the search and listing code reads it by.
    Private ConBd As ConexionBD

    Private ReadOnly Property cn As ConexionBD
        Get
            Return ConBd
        End Get
    End Property

    Private ReadOnly Property ObjColores As Colorear
        Get
            Return colorearForm
        End Get
    End Property

    ' The program's database name, which the screen tests for its edition markers.
    Private ReadOnly Property variableprincipal As String
        Get
            Return nombreBD
        End Get
    End Property

    Private ReadOnly Property dgv_buscar As String
        Get
            Return nombreBD
        End Get
    End Property

    ' The master-table group of the products (cm_nom).
    Private GB_REFERENCIAPRODUCTO As String = "PRODUCTO"
    Private idproducto As Object
    ' The code searched for: the search button keeps it under this name, Enter in the code box as filtro.
    Private Property TextoBoxcodigoproductoImprimir As String
        Get
            Return filtro
        End Get
        Set(value As String)
            filtro = value
        End Set
    End Property
    Private codigoproductoboton As Long
    Private simbolomoneda As String
    Private nomestilo As Integer
    Private listaimpresoras As List(Of String)
    Private impresoraseleccionada As Integer
    Private Point74 As Point
    Private Size74 As Size

    ' Column of grid_seleccion that holds the number of labels of a product.
    Private Const PosArticulo_Cantidad As Integer = 5

    Private Function EsNumero(ByVal valor As Object) As Boolean
        Return IsNumeric(valor)
    End Function

    ''' <summary>Whether a product found by name passes the name filter: a product of its own (code above 0).</summary>
    Private Function FiltroString(ByVal codigo As Long) As Boolean
        Return codigo > 0
    End Function

    ''' <summary>Loads the label style of the pressed button: the design of that code saved by the label designer.</summary>
    Private Sub Estilos(ByVal estilo As Integer)
        Dim dr As DataTableReader = ConBd.ConsultaBD_DataTableReader("SELECT * FROM T_CONFIGURACIONES_ETIQUETAS_DETALLE WHERE CODIGOCONFIGURACION=" & estilo)
        If dr Is Nothing OrElse Not dr.Read Then Return
        cadena_codigo = CStr(estilo)
        Dim si = Function(columna As String) Val(If(IsDBNull(dr(columna)), 0, dr(columna))) = 1
        etiquetas = New Etiqueta(CStr(estilo), CStr(dr("NOMBRE")), si("MostrandoNombre"), si("NegritaNombre"), si("CentradoNombre"),
                                 si("MostrandoTalla"), si("NegritaTalla"), si("CentradoTalla"), si("MostrandoColor"), si("NegritaColor"), si("CentradoColor"),
                                 si("MostrandoPVP"), si("NegritapvP"), si("CentradopvP"), si("MostrandoCodBar"), si("NegritaCodBar"), si("CentradoCodBar"),
                                 0, 0, 0, 0, 0, 0, 1, CInt(Val(If(IsDBNull(dr("ColumnasEtiqueta")), 1, dr("ColumnasEtiqueta")))), 0, 0, 0, 0,
                                 If(IsDBNull(dr("IMPRESORA")), "", CStr(dr("IMPRESORA"))), Now)
        dr.Close()
    End Sub

    ' The warehouses of other programs and the translated message texts: this program has neither.
    Private Sub obtenerEntidadesMovil()
    End Sub

    Private Sub traduccionMsgboxes()
    End Sub

    ''' <summary>Code 39 text for the barcode font: upper case, and only the characters the symbology has.</summary>
    Private Function CodigoBarras_EntreCaracteres(ByVal codigo As String) As String
        Return New String(UCase(codigo).Where(Function(c) Code39.IndexOf(c) >= 0).ToArray())
    End Function

    ''' <summary>The Code 39 text followed by its modulo 43 check character.</summary>
    Private Function ObtenerCodigoModuloBarras(ByVal codigo As String) As String
        codigo = CodigoBarras_EntreCaracteres(codigo)
        Return codigo & Code39(codigo.Sum(Function(c) Code39.IndexOf(c)) Mod 43)
    End Function

    Private Const Code39 As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"
End Class
