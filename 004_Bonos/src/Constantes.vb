' The named constants the voucher screens read and no file holds: they stand for literals that are not in this
' repository (SQL pieces, table, column and control names, codes) and are empty. Those whose name says their
' value (clng0-4, ic_iCero..ic_iVein, cTRUE/cFALSE, ..._CERO/_UNO, dbnc_si, _vComillas, cyyPuntoComa, cPorcentaje,
' _vFuente11) have it.
Friend Module Constantes
    ' Values named by their name.
    Friend Const clng0 As Long = 0
    Friend Const clng1 As Long = 1
    Friend Const clng2 As Long = 2
    Friend Const clng3 As Long = 3
    Friend Const clng4 As Long = 4
    Friend Const ic_iCero As Integer = 0
    Friend Const ic_iCuatro As Integer = 4
    Friend Const ic_iDiez As Integer = 10
    Friend Const ic_iDoce As Integer = 12
    Friend Const ic_iVein As Integer = 20
    Friend Const cTRUE As String = "True"
    Friend Const cFALSE As String = "False"
    Friend Const cVALOR_NULO_CERO As Integer = 0
    Friend Const VALOR_CERO As Double = 0
    Friend Const COUNT_DEFAULT_CERO As Integer = 0
    Friend Const COUNT_DEFAULT_UNO As Integer = 1
    Friend Const COUNT_DEFAULT_TRUE As Boolean = True
    Friend Const gc_sValorCero As String = "0"
    Friend Const gc_sVacio As String = ""
    Friend Const dbnc_si As Boolean = True
    Friend Const _vComillas As String = "'"
    Friend Const cyyPuntoComa As String = ";"
    Friend Const cPorcentaje As Double = 100
    Friend Const _vFuente11 As Single = 11
    ' "Si el devuelto es 0 poner vale descuento" (frm_VenderBono.8).
    Friend Const c_ValorFichero_ValeDescuento As Double = 0

    ' Numbers not in this repository.
    Friend Const ic_iIniciar As Integer = 0
    Friend Const ic_iFin As Integer = 0
    Friend Const gKGlobal_NoRedimensionar As Integer = 0
    Friend Const gCambiarRes As Boolean = False
    Friend Const FPago_ValeDescuento As Integer = 0
    Friend Const ClientesCaja As Long = 0

    ' Texts not in this repository.
    Friend Const BON_GRID_CONSUMOS_REAL As String = ""
    Friend Const BON_INDICE_CONSUMOS As String = ""
    Friend Const BON_NIF_CLIENTE As String = ""
    Friend Const BON_NUMERO_BONO As String = ""
    Friend Const BON_NUMERO_CLIENTE As String = ""
    Friend Const C00_TSQL_AVISO_FIN_DOC As String = ""
    Friend Const C00_TSQL_AVISO_INI_DOC As String = ""
    Friend Const C00_TSQL_VAR_FIN_DOC As String = ""
    Friend Const C00_TSQL_VAR_INI_DOC As String = ""
    Friend Const COD_BUSQUEDAS_AVAZADAS As String = ""
    Friend Const COD_NUEVOCLIENTE As String = ""
    Friend Const CONCATENACION_TEXT As String = ""
    Friend Const COUNT_CITAS_PROGRAMADAS As String = ""
    Friend Const CampoCodigo As String = ""
    Friend Const DEUDA_TIPO_VENTA As String = ""
    Friend Const FORMA_PAGO_MIXTO As String = ""
    Friend Const ID_ENTERPRISE_PATH As String = ""
    Friend Const ID_FORMA_PAGO_EFECTIVO As String = ""
    Friend Const IdentificadorConfClientes As String = ""
    Friend Const NOMBRETABLA_DETALLE_RECTIFICATIVA As String = ""
    Friend Const NOMBRE_ARCHIVO_AYUDA_CASTELLANO As String = ""
    Friend Const RUTA_AYUDA As String = ""
    Friend Const RUTA_AYUDA_WEB As String = ""
    Friend Const SELECT_CITAS_A_PROGRAMAR_BONO_POR_CLIENTE As String = ""
    Friend Const SELECT_COUNT_CITAS_PROGRAMADAS_BONO_DISPONIBLES As String = ""
    Friend Const SEPARADOR_TITULO_FORMULARIO As String = ""
    Friend Const TABLA_CONSUMOS As String = ""
    Friend Const TablaFacturasRectificativas As String = ""
    Friend Const VendedorEfectivo As String = ""
    Friend Const consulta_consumos_bonos As String = ""
    Friend Const gPuesto As String = ""
    Friend Const _nombreTerminal As String = ""
    Friend Const _formularioActivo As String = ""
    Friend Const _ABONO As String = ""
    Friend Const _ABONOSBONOS As String = ""
    Friend Const _ACTUALIZAR_REGISTRO As String = ""
    Friend Const _BONOS As String = ""
    Friend Const _DESCRIPCION As String = ""
    Friend Const _DESCUENTO As String = ""
    Friend Const _FINSQL_C As String = ""
    Friend Const _From As String = ""
    Friend Const _IDBONO As String = ""
    Friend Const _IDEMPLEADO As String = ""
    Friend Const _IMPORTEANTERIOR As String = ""
    Friend Const _IMPUESTOBONO As String = ""
    Friend Const _INICIALHORA As String = ""
    Friend Const _INSERTAR_REGISTRO As String = ""
    Friend Const _IVABONO As String = ""
    Friend Const _NOMBRE As String = ""
    Friend Const _NOMBREBONO As String = ""
    Friend Const _NOMBREEMPLEADO As String = ""
    Friend Const _NUMFACTURADEVUELTA As String = ""
    Friend Const _NUMSESIONES As String = ""
    Friend Const _OPERACION As String = ""
    Friend Const _SEPONETABLAIDLLAMADAFECHAHORA As String = ""
    Friend Const _Select As String = ""
    Friend Const _TOTALFINAL As String = ""
    Friend Const _VALORMODIFICADO As String = ""
    Friend Const _VALORTOTAL As String = ""
    Friend Const _Where As String = ""
    Friend Const _finparambd_c As String = ""
    Friend Const _ordenar As String = ""
    Friend Const BONOS As String = ""
    Friend Const cAyuda As String = ""
    Friend Const cBonoTodosTiposDePago As String = ""
    Friend Const cConfCajetinBono As String = ""
    Friend Const cConfImprimirBono As String = ""
    Friend Const cDecimalesImporte As String = ""
    Friend Const cEntrega As String = ""
    Friend Const cFormBonos As String = ""
    Friend Const cFormVenderBono As String = ""
    Friend Const cHtml As String = ""
    Friend Const cIdCliente As String = ""
    Friend Const cLetra As String = ""
    Friend Const cModoEdicion As String = ""
    Friend Const cNombre As String = ""
    Friend Const cNombreColorLetra As String = ""
    Friend Const cNombreFormaPago As String = ""
    Friend Const cNumSesBono As String = ""
    Friend Const cNumerico As String = ""
    Friend Const cTEXTO_NO_DETALLADO As String = ""
    Friend Const cUltimoClienteBono As String = ""
    Friend Const cVALOR_NULO_PORDEFECTO As String = ""
    Friend Const cValorConf As String = ""
    Friend Const cValorSi As String = ""
    Friend Const gc_bFechaVenta As String = ""
    Friend Const gc_sCaja As String = ""
    Friend Const gc_sCampoValor As String = ""
    Friend Const gc_sCauta As String = ""
    Friend Const gc_sClienteEmpresaVarios As String = ""
    Friend Const gc_sCodCaja_Abono As String = ""
    Friend Const gc_sCodCakey As String = ""
    Friend Const gc_sCodCliente As String = ""
    Friend Const gc_sCodigoFPago As String = ""
    Friend Const gc_sColorBoton As String = ""
    Friend Const gc_sConfCliente_Impr_Bonos As String = ""
    Friend Const gc_sEmpresa As String = ""
    Friend Const gc_sFormaPagoEfectivo As String = ""
    Friend Const gc_sFuente As String = ""
    Friend Const gc_sGrabacionCCAbono As String = ""
    Friend Const gc_sGrabacionConf As String = ""
    Friend Const gc_sGrabacionFinCampos As String = ""
    Friend Const gc_sHoraVenta As String = ""
    Friend Const gc_sHorario As String = ""
    Friend Const gc_sMomentoCampoTicket As String = ""
    Friend Const gc_sNumBono As String = ""
    Friend Const gc_sSelectCabeceraFormaPago As String = ""
    Friend Const gc_sSelectNombreBotonFormaDePago As String = ""
    Friend Const gc_sTabla_BONOS As String = ""
    Friend Const gc_sTabla_CAJA_FORMAPAGO As String = ""
    Friend Const gc_sTextoFORMAPAGOCAJA As String = ""
    Friend Const gc_sValor As String = ""
    Friend Const gc_seBNumeroTicket As String = ""
    Friend Const gc_seBNumeroTicket_B As String = ""
    Friend Const gc_seBSerie As String = ""
    Friend Const gc_seBSerie_B As String = ""
    Friend Const gc_seNumBonoDevuelto As String = ""
    Friend Const ActividadNoIva As String = ""

    ' The voucher types the workspace is opened with: the services button hands in "ALTA BONOS" (frm_Principal),
    ' which the code compares with Alta; the other list's name is not in this repository.
    Friend NotInheritable Class Secuencias
        Friend Const Alta As String = "ALTA BONOS"
        Friend Const Editar As String = ""
    End Class

    ' The language names, as the screens compare them with the language chosen at start (048's default is "Castellano").
    Friend Const IDIOMA_CASTELLANO As String = "Castellano"

    Friend NotInheritable Class enumIdiomas
        Friend Const Castellano As String = "Castellano"
    End Class

    Friend Enum enumTipoVenta
        Rectificativa
    End Enum

    Friend Enum ButtonStates
        c_Verde_Boton
    End Enum

    Friend NotInheritable Class CadenasBD
        Friend Const c_Tabla_Vales_Desc_Entrada As String = ""
        Friend Const c_Tabla_Vales_Desc_Salida As String = ""
        Friend Const c_Tabla_devolucion_Prod As String = ""
        Friend Const c_valeDescuento As String = ""
        Friend Const c_ActualizarFechaModificada As Boolean = True
        Friend Const c_NoActualizarFechaModificada As Boolean = False
    End Class

    Friend NotInheritable Class Funciones
        Friend Const TxaConfAjustes As String = ""
        Friend Const TxaEmpresa As String = ""
    End Class

    Friend NotInheritable Class gestor_Ayuda
        Friend Const _CODIGO_BONOS_ArteSano As String = ""
        Friend Const _RUTA_DEFINICION_AYUDA As String = ""
    End Class

    Friend NotInheritable Class cAjustes
        Friend Const LITERAL_COMO_BONO As String = ""
        Friend Const BONO_STR As String = ""
        Friend Const VALOR_CERO As Double = 0
    End Class

    Friend NotInheritable Class EmptyValue
        Friend Shared ReadOnly objetoVacio As Object = Nothing
        Friend Shared ReadOnly Value As Object = Nothing
    End Class

    Friend NotInheritable Class Comunes
        Friend Const DD_TBEnviar As String = ""
        Friend Const DD_TBEnviarValorDefecto As Integer = 0
        Friend Const sqlDatosDefecto_campoValor As String = ""
        Friend Shared Function sqlDatosDefecto(clave As String) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class Configuration
        Friend Const Empresa As String = ""
    End Class
End Module

Namespace Parametros.Parametros
    Friend NotInheritable Class Parametros
        Friend Const valor_defecto As String = ""
        Friend Const valor As String = ""
    End Class
End Namespace

' The column names of the payment methods' tiles (frm_VenderBono.LoadPaymentMethods), not in this repository.
Friend Module ColumnasFormaPago
    Friend Const cCambio As String = ""
    Friend Const cImagenFormaPago As String = ""
    Friend Const cTipoCobro As String = ""
    Friend Const cIdFormaPago As String = ""
End Module
