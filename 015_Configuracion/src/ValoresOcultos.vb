' Lookup classes of the hidden strings and numbers of this part, and the named values the files take from
' modules no file holds. Their values are not in this repository: every member answers the empty value of its type.
Namespace Global.Helpers
    Public NotInheritable Class NumberTable
        Public Shared Function GetInt32(ByVal id As Integer) As Integer
            Return 0
        End Function

        Public Shared Function GetSingle(ByVal id As Integer) As Single
            Return 0
        End Function

        Public Shared Function GetNumber(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

    Public NotInheritable Class StringTable
        Public Shared Function [Get](ByVal id As Integer) As String
            Return String.Empty
        End Function

        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace

' cte(Cte.X): the key names come from cte() itself (VB reads cte and Cte as one name).
Friend NotInheritable Class ClavesCte
    Public Const PROV_JET_OLEDB As Integer = 0
    Public Const FINPROVEEDOR_CONTRASENA_CADENACONEXION As Integer = 0
    Public Const SELECT_BBDD_RAPIDO As Integer = 0
End Class

Friend Module ValoresConfiguracion
    Public Function cte(ByVal clave As Integer) As String
        Return String.Empty
    End Function

    Public Function cte() As ClavesCte
        Return Nothing
    End Function

    Public Const Cadena_DobleNumeracionFactura As String = ""
    Public Const Cadena_ConfiguracionGlobal As String = ""
    Public Const Cadena_ConteoCierre As String = ""
    Public Const Cadena_CierreCiego As String = ""
    Public Const Cadena_FacturasRect As String = ""
    Public Const BASE_IMAGENES As String = ""
    Public Const FILTRO_IMAGENES As String = ""
    Public Const LONGITUD_MINIMO As Integer = 0
    Public Const ID_Pregunta As String = ""
    Public Const ARCHIVO_AYUDA As String = ""
    Public Const EXTENSION_AYUDA As String = ""
    Public Const NombreBaseDatosRestringida As String = ""
    Public Const ActivaFiltroTerminal As String = ""
    Public Const NombreConstanteFiltroTerminalCaracteristica As String = ""
    Public Const RegistroActivado As String = ""
    Public Const RegistroDesactivado As String = ""
    Public Const FinFiltroTerminal As String = ""
    Public Const ConsultaHorario As String = ""
    Public Const CondicionHorario As String = ""
    Public Const FinConsulta As String = ""
    Public Const CampoDesdeHorario As String = ""
    Public Const CampoHastaHorario As String = ""
    Public Const ClaveDesdeHorario As String = ""
    Public Const ClaveHastaHorario As String = ""
    Public Const ClavePoint As String = ""
    Public Const FinLinea As String = ""
    Public Const TablaConfiguracion As String = ""
    Public Const RegistroConfiguracionNumerico As Integer = 0
End Module

Friend NotInheritable Class M_SECCIONES
    Public Const M_AREANEC As String = ""
    Public Const M_Albaranes_Facturar_x_Cliente_con_Despiece_Imprimir As String = ""
    Public Const M_Albaranes_Facturar_x_Cliente_sin_Despiece_Imprimir As String = ""
    Public Const M_Albaranes_desde_Punt____sin_Despiece_Imprimir As String = ""
    Public Const M_Balanza As String = ""
    Public Const M_Detalle_Albaranes_Rango_Fechas As String = ""
    Public Const M_Etiquetas As String = ""
    Public Const M_Pedidos As String = ""
    Public Const M_PedidosProveedor As String = ""
    Public Const M_Reimprimir_Albaran As String = ""
    Public Const M_Sat As String = ""
    Public Const M_Traspaso_Entrada As String = ""
    Public Const M_VentaRapida_Entrada As String = ""
    Public Const M_Ventas As String = ""
End Class

Friend NotInheritable Class ConstantesGlobales
    Public Const SqlComaFinal As String = ""
    Public Const SqlFrom As String = ""
    Public Const SqlIgual As String = ""
    Public Const SqlSelect As String = ""
    Public Const SqlSet As String = ""
    Public Const SqlUpdate As String = ""
    Public Const sBDPRESTASHOP As String = ""
    Public Const sCONFIGURACIONREGISTRO As String = ""
    Public Const sCONTRATO_CONFIDENCIAL As String = ""
    Public Const sCONTRATO_DIR_NOMBRE As String = ""
    Public Const sCONTRATO_EMPRESA As String = ""
    Public Const sCONTRATO_IMPRIMIR As String = ""
    Public Const sForFechaHora As String = ""
    Public Const sPieContrado As String = ""
End Class

Friend NotInheritable Class ConstantesVbHistorico
    Public Const valor29 As String = ""
    Public Const valor31 As String = ""
    Public Const valor148 As String = ""
    Public Const valor155 As String = ""
    Public Const valor156 As String = ""
    Public Const valor157 As String = ""
    Public Const valor158 As String = ""
    Public Const valor159 As String = ""
    Public Const valor160 As String = ""
    Public Const valor161 As String = ""
End Class

' The table name under which the sales screen keeps its barcode settings (frmAreaDatos is not in this repository).
Friend NotInheritable Class frmAreaDatos
    Public Const psAplicationName As String = ""
End Class

' The program's database settings list; frmActivarFactRect reads entry 15.
Friend NotInheritable Class Variables
    Public Class Variable
        Public Valor As String = ""
    End Class

    Public Shared ReadOnly BasesDatos As Variable() = Enumerable.Range(0, 16).Select(Function(i) New Variable()).ToArray()
End Class
