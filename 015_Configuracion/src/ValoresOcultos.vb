' Lookup classes of the hidden strings and numbers of this part: their values are not in this repository, every
' member answers the empty value of its type.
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

' cte(Cte.X): the key names come from cte() itself (VB reads cte and Cte as one name); each key is its value.
' The quick-invoicing database names are kept in Datos.mdb next to the program.
Friend NotInheritable Class ClavesCte
    Public Const PROV_JET_OLEDB As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Public Const FINPROVEEDOR_CONTRASENA_CADENACONEXION As String = "\Datos.mdb;"
    Public Const SELECT_BBDD_RAPIDO As String = "SELECT BD_Facturarapido_e, BD_Facturarapido_e_Importaciones FROM BBDD"
End Class

' The named values of the settings screen: its queries on Configuracion (Campo/Valor rows), relaciones_fijas,
' CajaDiariaPermisos and CONFIGURACION (Titulo/Contenido), the logo picker, help file, terminal filter and
' opening hours (Configuracion's row of this machine, IdConfiguracion = disk & company).
Friend Module ValoresConfiguracion
    Public Function cte(ByVal clave As String) As String
        Return clave
    End Function

    Public Function cte() As ClavesCte
        Return Nothing
    End Function

    Public Const Cadena_DobleNumeracionFactura As String = "select indice from relaciones_fijas where indice='DobleNumeracion'"
    Public Const Cadena_ConfiguracionGlobal As String = "SELECT Valor FROM Configuracion WHERE Campo='DobleNumeracion'"
    Public Const Cadena_ConteoCierre As String = "SELECT EstadoPermiso FROM CajaDiariaPermisos"
    Public Const Cadena_CierreCiego As String = "SELECT IIf(Contenido = 'S', 'True', 'False') FROM CONFIGURACION WHERE Titulo = 'CIERRE_FRONT_CIEGO'"
    Public Const Cadena_FacturasRect As String = "SELECT Valor FROM Configuracion WHERE Campo='FacturasRectificativas'"
    Public Const BASE_IMAGENES As String = "\imagenes\"
    Public Const FILTRO_IMAGENES As String = "Imágenes|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
    Public Const LONGITUD_MINIMO As Integer = 4
    Public Const ID_Pregunta As String = "_pregunta"
    Public Const ARCHIVO_AYUDA As String = "\Ayuda\"
    Public Const EXTENSION_AYUDA As String = ".html"
    Public Const NombreBaseDatosRestringida As String = "DEMO"
    Public Const ActivaFiltroTerminal As String = "UPDATE terminales SET NumeroTerminal = Space(20) WHERE NumeroTerminal IS NULL"
    Public Const NombreConstanteFiltroTerminalCaracteristica As String = "UPDATE Configuracion SET TerminalActivo = "
    Public Const RegistroActivado As String = "true"
    Public Const RegistroDesactivado As String = "false"
    Public Const FinFiltroTerminal As String = " WHERE idEmpresa = 0"
    Public Const ConsultaHorario As String = "SELECT HorarioDesde, HorarioHasta FROM Configuracion WHERE IdConfiguracion = '"
    Public Const CondicionHorario As String = "IdConfiguracion = '"
    Public Const FinConsulta As String = "'"
    Public Const CampoDesdeHorario As String = "HorarioDesde"
    Public Const CampoHastaHorario As String = "HorarioHasta"
    Public Const ClaveDesdeHorario As String = "HorarioDesde="
    Public Const ClaveHastaHorario As String = "HorarioHasta="
    Public Const ClavePoint As String = ":"
    Public Const FinLinea As String = ","
    Public Const TablaConfiguracion As String = "Configuracion"
    ' The employee who makes the change, for the change log: none (Update_BD_Local's own default).
    Public Const RegistroConfiguracionNumerico As Integer = -1
End Module

' The sections of the program, as the (upper-case) database names contain them.
Friend NotInheritable Class M_SECCIONES
    Public Const M_AREANEC As String = "AREANEC"
    Public Const M_Albaranes_Facturar_x_Cliente_con_Despiece_Imprimir As String = "ALBARANES_FACTURAR_X_CLIENTE_CON_DESPIECE_IMPRIMIR"
    Public Const M_Albaranes_Facturar_x_Cliente_sin_Despiece_Imprimir As String = "ALBARANES_FACTURAR_X_CLIENTE_SIN_DESPIECE_IMPRIMIR"
    Public Const M_Albaranes_desde_Punt____sin_Despiece_Imprimir As String = "ALBARANES_DESDE_PUNTO_SIN_DESPIECE_IMPRIMIR"
    Public Const M_Balanza As String = "BALANZA"
    Public Const M_Detalle_Albaranes_Rango_Fechas As String = "DETALLE_ALBARANES_RANGO_FECHAS"
    Public Const M_Etiquetas As String = "ETIQUETAS"
    Public Const M_Pedidos As String = "PEDIDOS"
    Public Const M_PedidosProveedor As String = "PEDIDOSPROVEEDOR"
    Public Const M_Reimprimir_Albaran As String = "REIMPRIMIR_ALBARAN"
    Public Const M_Sat As String = "SAT"
    Public Const M_Traspaso_Entrada As String = "TRASPASO_ENTRADA"
    Public Const M_VentaRapida_Entrada As String = "VENTARAPIDA_ENTRADA"
    Public Const M_Ventas As String = "VENTAS"
End Class

' The confidentiality contract (frm_ContratoConfi): its row in ConfiguracionRegistro and the SQL pieces around it.
Friend NotInheritable Class ConstantesGlobales
    Public Const SqlComaFinal As String = "'"
    Public Const SqlFrom As String = " FROM "
    Public Const SqlIgual As String = " = '"
    Public Const SqlSelect As String = "SELECT "
    Public Const SqlSet As String = " SET "
    Public Const SqlUpdate As String = "UPDATE "
    Public Const sBDPRESTASHOP As String = "PRESTASHOP"
    Public Const sCONFIGURACIONREGISTRO As String = "ConfiguracionRegistro"
    Public Const sCONTRATO_CONFIDENCIAL As String = "ContratoConfidencial"
    Public Const sCONTRATO_DIR_NOMBRE As String = "ContratoDirNombre"
    Public Const sCONTRATO_EMPRESA As String = "ContratoEmpresa"
    Public Const sCONTRATO_IMPRIMIR As String = "ContratoImprimir"
    Public Const sForFechaHora As String = "dd/MM/yyyy HH:mm"
    Public Const sPieContrado As String = "Firma y sello de la empresa"
End Class

' The invoice footnote (frmObservacionesFactura): help file, character count, its save in AT_OBSERVACIONES and
' the print flag, a row of ATICKETS with IdTickets = -1.
Friend NotInheritable Class ConstantesVbHistorico
    Public Const valor29 As String = "&"
    Public Const valor31 As String = "HISTORICO"
    Public Const valor148 As String = ","
    Public Const valor155 As String = "_historico"
    Public Const valor156 As String = "\Ayuda\"
    Public Const valor157 As String = ".html"
    Public Const valor158 As String = " / "
    Public Const valor159 As String = "AT_OBSERVACIONES="
    Public Const valor160 As String = "IdTickets = -1"
    Public Const valor161 As String = "IdTickets=-1,AT_IMPRIMIR_FACTURA=True,"
End Class

' The table under which the sales screen keeps its barcode settings (frmAreaDatos is not in this repository): the
' one this screen reads them from.
Friend NotInheritable Class frmAreaDatos
    Public Const psAplicationName As String = "variablesBota_visual"
End Class

' The program's database settings list, which the program fills at its start (not in this repository);
' frmActivarFactRect reads entry 15 by number.
Friend NotInheritable Class Variables
    Public Class Variable
        Public Valor As String = ""
    End Class

    Public Shared ReadOnly BasesDatos As Variable() = Enumerable.Range(0, 16).Select(Function(i) New Variable()).ToArray()
End Class
