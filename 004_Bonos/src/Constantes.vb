' The named constants the voucher screens read: numbers named by their value, payment codes (1 efectivo, 3 mixto,
' 4 vale descuento, as Formas_Pago numbers them), SQL pieces, the tables and columns of the shipped schema
' (schema/basedatos.accdb/004_Bonos.sql), the grids' and text boxes' names and short Spanish texts.
Friend Module Constantes
    ' Values named by their name.
    Friend Const clng0 As Long = 0
    ''' <summary>
    ''' Being Const, each of these is fixed when the code is built and copied into every place that
    ''' uses it, so changing a value here changes every comparison or index that reads it.
    ''' </summary>
    Friend Const clng1 As Long = 1
    Friend Const clng2 As Long = 2
    Friend Const clng3 As Long = 3
    Friend Const clng4 As Long = 4
    Friend Const ic_iCero As Integer = 0
    Friend Const ic_iCuatro As Integer = 4
    Friend Const ic_iDiez As Integer = 10
    Friend Const ic_iDoce As Integer = 12
    Friend Const ic_iVein As Integer = 20
    ''' <summary>
    ''' These match the text that Boolean.ToString gives, "True" and "False", so a flag stored or
    ''' shown as text can be compared with them directly.
    ''' </summary>
    Friend Const cTRUE As String = "True"
    Friend Const cFALSE As String = "False"
    Friend Const cVALOR_NULO_CERO As Integer = 0
    Friend Const VALOR_CERO As Double = 0
    Friend Const COUNT_DEFAULT_CERO As Integer = 0
    Friend Const COUNT_DEFAULT_UNO As Integer = 1
    Friend Const COUNT_DEFAULT_TRUE As Boolean = True
    ''' <summary>
    ''' This is the text "0" and not a number, like cVALOR_NULO_PORDEFECTO further down; the numeric
    ''' zeros above are of other types.
    ''' </summary>
    Friend Const gc_sValorCero As String = "0"
    Friend Const gc_sVacio As String = ""
    Friend Const dbnc_si As Boolean = True
    ''' <summary>
    ''' The single quote delimits text literals in the SQL built from the pieces below, so a quoted
    ''' value is written as _vComillas &amp; value &amp; _vComillas.
    ''' </summary>
    Friend Const _vComillas As String = "'"
    Friend Const cyyPuntoComa As String = ";"
    Friend Const cPorcentaje As Double = 100
    ''' <summary>
    ''' This is a Single because System.Drawing.Font takes its size as a Single.
    ''' </summary>
    Friend Const _vFuente11 As Single = 11
    ' "Si el devuelto es 0 poner vale descuento" (frm_VenderBono.Vales).
    Friend Const c_ValorFichero_ValeDescuento As Double = 0

    ' Numbers and codes.
    Friend Const ic_iIniciar As Integer = 0
    ''' <summary>
    ''' ic_iFin is defined through ic_iCuatro, so changing ic_iCuatro moves ic_iFin with it.
    ''' </summary>
    Friend Const ic_iFin As Integer = ic_iCuatro
    Friend Const gKGlobal_NoRedimensionar As Integer = 0
    Friend Const gCambiarRes As Boolean = False
    ''' <summary>
    ''' This payment code is an Integer, while ID_FORMA_PAGO_EFECTIVO and FORMA_PAGO_MIXTO hold
    ''' their codes as text, so comparing the two kinds needs a conversion.
    ''' </summary>
    Friend Const FPago_ValeDescuento As Integer = 4
    Friend Const ClientesCaja As Long = 0

    ' SQL pieces, tables, columns, controls and texts.
    Friend Const BON_GRID_CONSUMOS_REAL As String = "sesionesutilizadas"
    Friend Const BON_INDICE_CONSUMOS As String = "indice"
    ''' <summary>
    ''' BON_NIF_CLIENTE and BON_NUMERO_CLIENTE name the same column, codCliente.
    ''' </summary>
    Friend Const BON_NIF_CLIENTE As String = "codCliente"
    Friend Const BON_NUMERO_BONO As String = "codigo"
    Friend Const BON_NUMERO_CLIENTE As String = "codCliente"
    ''' <summary>
    ''' Each SQL piece that ends in vbCrLf ends its line. "-- Fin del documento" is a line comment,
    ''' so the line break keeps any text appended after it from being commented out too.
    ''' </summary>
    Friend Const C00_TSQL_AVISO_FIN_DOC As String = " */" & vbCrLf
    Friend Const C00_TSQL_AVISO_INI_DOC As String = "/* "
    Friend Const C00_TSQL_VAR_FIN_DOC As String = "-- Fin del documento" & vbCrLf
    Friend Const C00_TSQL_VAR_INI_DOC As String = "SET NOCOUNT ON" & vbCrLf
    Friend Const COD_BUSQUEDAS_AVAZADAS As String = "NINGUNO"
    Friend Const COD_NUEVOCLIENTE As String = "NUEVO CLIENTE"
    ''' <summary>
    ''' CONCATENACION_TEXT and CampoCodigo are the same underscore.
    ''' </summary>
    Friend Const CONCATENACION_TEXT As String = "_"
    Friend Const COUNT_CITAS_PROGRAMADAS As String = "CitasProgramadas"
    Friend Const CampoCodigo As String = "_"
    Friend Const DEUDA_TIPO_VENTA As String = "1"
    Friend Const FORMA_PAGO_MIXTO As String = "3"
    Friend Const ID_ENTERPRISE_PATH As String = "ENTERPRISE"
    Friend Const ID_FORMA_PAGO_EFECTIVO As String = "1"
    ''' <summary>
    ''' Appended after a key, this closes its quote and adds an empty value: gc_sGrabacionConf &amp;
    ''' "X" &amp; IdentificadorConfClientes gives INSERT INTO Configuracion (Clave, Valor) VALUES
    ''' ('X', '').
    ''' </summary>
    Friend Const IdentificadorConfClientes As String = "', '')"
    Friend Const NOMBRETABLA_DETALLE_RECTIFICATIVA As String = "DetalleRectificativa"
    Friend Const NOMBRE_ARCHIVO_AYUDA_CASTELLANO As String = "Bonos"
    ''' <summary>
    ''' RUTA_AYUDA &amp; NOMBRE_ARCHIVO_AYUDA_CASTELLANO &amp; RUTA_AYUDA_WEB gives
    ''' \Ayuda\Bonos.html. The leading backslash expects a base folder without a trailing separator.
    ''' </summary>
    Friend Const RUTA_AYUDA As String = "\Ayuda\"
    Friend Const RUTA_AYUDA_WEB As String = ".html"
    ''' <summary>
    ''' These statements end at "= " with no quote, so the customer code or voucher number is
    ''' appended as a bare value.
    ''' </summary>
    Friend Const SELECT_CITAS_A_PROGRAMAR_BONO_POR_CLIENTE As String = "SELECT IdCita AS CitasProgramadas FROM Citas WHERE Programada = 0 AND codCliente = "
    ''' <summary>
    ''' With an aggregate and no GROUP BY, this query returns exactly one row. When no appointment
    ''' matches, the count is 0 and codCliente is Null. The alias matches COUNT_CITAS_PROGRAMADAS.
    ''' </summary>
    Friend Const SELECT_COUNT_CITAS_PROGRAMADAS_BONO_DISPONIBLES As String = "SELECT COUNT(IdCita) AS CitasProgramadas, MAX(codCliente) AS codCliente FROM Citas WHERE Programada = 0 AND numbono = "
    Friend Const SEPARADOR_TITULO_FORMULARIO As String = " "
    Friend Const TABLA_CONSUMOS As String = "bonohistorico"
    Friend Const TablaFacturasRectificativas As String = "FacturasRectificativas"
    Friend Const VendedorEfectivo As String = "Efectivo"
    ''' <summary>
    ''' There is no ORDER BY, so rows come in no fixed order unless _ordenar and a column are
    ''' appended after the voucher number.
    ''' </summary>
    Friend Const consulta_consumos_bonos As String = "SELECT empleado, indice, fecha FROM bonohistorico WHERE numbono = "
    ''' <summary>
    ''' These "Column=" pieces each take a value after them, and _FINSQL_C separates the pairs. For
    ''' example, _NUMSESIONES &amp; 10 &amp; _FINSQL_C &amp; _DESCUENTO &amp; 0 gives
    ''' NumSesiones=10,Descuento=0.
    ''' </summary>
    Friend Const _ABONO As String = "numbono="
    Friend Const _ABONOSBONOS As String = "NumTarjeta="
    Friend Const _ACTUALIZAR_REGISTRO As String = "TarjetasRegalo"
    ''' <summary>
    ''' This refers to BONOS, which is declared further down. Module constants may refer to later
    ''' ones, so _BONOS, _INSERTAR_REGISTRO and gc_sTabla_BONOS all follow BONOS.
    ''' </summary>
    Friend Const _BONOS As String = BONOS
    Friend Const _DESCRIPCION As String = "Descripcion="
    Friend Const _DESCUENTO As String = "Descuento="
    Friend Const _FINSQL_C As String = ","
    Friend Const _From As String = "FROM "
    Friend Const _IDBONO As String = "IdBono="
    Friend Const _IDEMPLEADO As String = "IdEmpleado="
    Friend Const _IMPORTEANTERIOR As String = "ImporteAnterior="
    Friend Const _IMPUESTOBONO As String = "ImpuestoBono="
    Friend Const _INICIALHORA As String = "InicialHora="
    Friend Const _INSERTAR_REGISTRO As String = BONOS
    Friend Const _IVABONO As String = "IvaBono="
    Friend Const _NOMBRE As String = "nombre"
    Friend Const _NOMBREBONO As String = "nombre="
    Friend Const _NOMBREEMPLEADO As String = "NombreEmpleado="
    Friend Const _NUMFACTURADEVUELTA As String = "NumFacturaDevuelta="
    Friend Const _NUMSESIONES As String = "NumSesiones="
    Friend Const _OPERACION As String = "Operacion="
    Friend Const _SEPONETABLAIDLLAMADAFECHAHORA As String = "Tabla="
    ''' <summary>
    ''' The spaces built into these pieces let them be joined directly: _Select &amp; _From &amp;
    ''' BONOS &amp; _Where &amp; _ABONO &amp; 5 gives SELECT * FROM Bonos WHERE numbono=5.
    ''' </summary>
    Friend Const _Select As String = "SELECT * "
    Friend Const _TOTALFINAL As String = "TotalFinal="
    Friend Const _VALORMODIFICADO As String = "ValorModificado="
    Friend Const _VALORTOTAL As String = "ValorTotal="
    Friend Const _Where As String = " WHERE "
    Friend Const _finparambd_c As String = ")"
    Friend Const _ordenar As String = " ORDER BY "
    Friend Const BONOS As String = "Bonos"
    Friend Const cAyuda As String = "\Ayuda\"
    ''' <summary>
    ''' Both payment-method queries leave out rows whose F_BAJA is set and sort by Codigo.
    ''' gc_sSelectNombreBotonFormaDePago also reads Cuenta, the column that gc_sValor names.
    ''' </summary>
    Friend Const cBonoTodosTiposDePago As String = "SELECT Codigo, Descripcion, Imagen, Color, Tipo FROM Formas_Pago WHERE F_BAJA IS NULL ORDER BY Codigo"
    Friend Const cConfCajetinBono As String = "SELECT Valor FROM Configuracion WHERE Clave='PagoCajetin' & "
    Friend Const cConfImprimirBono As String = "SELECT Valor FROM Configuracion WHERE Clave='Imprimir' & "
    ''' <summary>
    ''' The statement only returns rows that have NUMDECIMALES set; cNumerico and cModoEdicion name
    ''' its two columns.
    ''' </summary>
    Friend Const cDecimalesImporte As String = "SELECT NUMDECIMALES, ModoEdicion FROM Configuracion WHERE NUMDECIMALES IS NOT NULL"
    Friend Const cEntrega As String = "txtEntrega"
    Friend Const cFormBonos As String = "Bonos"
    Friend Const cFormVenderBono As String = "frm_VenderBono"
    Friend Const cHtml As String = ".html"
    Friend Const cIdCliente As String = "IdCliente"
    Friend Const cLetra As String = "Arial"
    Friend Const cModoEdicion As String = "ModoEdicion"
    Friend Const cNombre As String = "Nombre"
    Friend Const cNombreColorLetra As String = "Color"
    Friend Const cNombreFormaPago As String = "Descripcion"
    Friend Const cNumSesBono As String = "txtNumSesiones"
    Friend Const cNumerico As String = "NUMDECIMALES"
    Friend Const cTEXTO_NO_DETALLADO As String = "No detallado"
    Friend Const cUltimoClienteBono As String = "SELECT IdCliente, Nombre FROM UltimoClienteBono WHERE Terminal="
    Friend Const cVALOR_NULO_PORDEFECTO As String = "0"
    Friend Const cValorConf As String = "Valor"
    Friend Const cValorSi As String = "1"
    Friend Const gc_bFechaVenta As String = "FechaVenta"
    Friend Const gc_sCaja As String = "Caja"
    Friend Const gc_sCampoValor As String = "', '"
    Friend Const gc_sCauta As String = "Cauta"
    ' The customer code goes into the credit note as the sale has it.
    Friend Const gc_sClienteEmpresaVarios As String = ""
    ''' <summary>
    ''' This piece already ends in a comma, so the next "Column=" pair can follow it directly.
    ''' </summary>
    Friend Const gc_sCodCaja_Abono As String = "Devuelto=1,"
    Friend Const gc_sCodCakey As String = "CodCakey"
    Friend Const gc_sCodCliente As String = "CodCliente"
    Friend Const gc_sCodigoFPago As String = "Codigo"
    Friend Const gc_sColorBoton As String = "Color"
    Friend Const gc_sConfCliente_Impr_Bonos As String = "ImprimirBonos"
    Friend Const gc_sEmpresa As String = "Empresa"
    Friend Const gc_sFormaPagoEfectivo As String = ID_FORMA_PAGO_EFECTIVO
    Friend Const gc_sFuente As String = "Arial"
    ''' <summary>
    ''' This piece opens a quote that the appended number must close, for example with _vComillas.
    ''' </summary>
    Friend Const gc_sGrabacionCCAbono As String = "NumAbono='"
    ''' <summary>
    ''' The three pieces build an insert: gc_sGrabacionConf &amp; "Imprimir" &amp; gc_sCampoValor
    ''' &amp; "1" &amp; gc_sGrabacionFinCampos gives INSERT INTO Configuracion (Clave, Valor) VALUES
    ''' ('Imprimir', '1').
    ''' </summary>
    Friend Const gc_sGrabacionConf As String = "INSERT INTO Configuracion (Clave, Valor) VALUES ('"
    Friend Const gc_sGrabacionFinCampos As String = "')"
    Friend Const gc_sHoraVenta As String = "HoraVenta"
    Friend Const gc_sHorario As String = "Horario"
    Friend Const gc_sMomentoCampoTicket As String = "S"
    Friend Const gc_sNumBono As String = "numbono="
    Friend Const gc_sSelectCabeceraFormaPago As String = "SELECT * FROM CajaFormaPago WHERE NumFactura = "
    Friend Const gc_sSelectNombreBotonFormaDePago As String = "SELECT Codigo, Descripcion, Cuenta, Color, Imagen, Tipo FROM Formas_Pago WHERE F_BAJA IS NULL ORDER BY Codigo"
    Friend Const gc_sTabla_BONOS As String = BONOS
    Friend Const gc_sTabla_CAJA_FORMAPAGO As String = "CajaFormaPago"
    Friend Const gc_sTextoFORMAPAGOCAJA As String = "Descripcion"
    Friend Const gc_sValor As String = "Cuenta"
    Friend Const gc_seBNumeroTicket As String = "NumeroTicket"
    Friend Const gc_seBNumeroTicket_B As String = "NumeroTicket_B"
    Friend Const gc_seBSerie As String = "Serie"
    Friend Const gc_seBSerie_B As String = "Serie_B"
    Friend Const gc_seNumBonoDevuelto As String = "BonoDevuelto"
    Friend Const ActividadNoIva As String = "0"

    ' The voucher types the workspace is opened with, as frm_Principal's Servicios and Pack buttons hand them in;
    ' they name the service lists of tbListaServiciosBono.
    Friend NotInheritable Class Secuencias
        ''' <summary>
        ''' Editar holds "ALTA BONOS PACK", which begins with Alta's text, so a test on the start of
        ''' the text would match both types. Only a comparison of the whole text tells them apart.
        ''' </summary>
        Friend Const Alta As String = "ALTA BONOS"
        Friend Const Editar As String = "ALTA BONOS PACK"
    End Class

    ' The language names, as the screens compare them with the language chosen at start (048's default is "Castellano").
    Friend Const IDIOMA_CASTELLANO As String = "Castellano"

    ''' <summary>
    ''' This is a class of text constants, not an Enum, so its member is compared as text; it holds
    ''' the same value as IDIOMA_CASTELLANO.
    ''' </summary>
    Friend NotInheritable Class enumIdiomas
        Friend Const Castellano As String = "Castellano"
    End Class

    ''' <summary>
    ''' As the first member of a VB enum, Rectificativa has the value 0, and so does c_Verde_Boton
    ''' below.
    ''' </summary>
    Friend Enum enumTipoVenta
        Rectificativa
    End Enum

    Friend Enum ButtonStates
        c_Verde_Boton
    End Enum

    Friend NotInheritable Class CadenasBD
        Friend Const c_Tabla_Vales_Desc_Entrada As String = "fact_bonos"
        Friend Const c_Tabla_Vales_Desc_Salida As String = "fac_usoBonos"
        Friend Const c_Tabla_devolucion_Prod As String = "DevolucionProductos"
        Friend Const c_valeDescuento As String = "VALE DESCUENTO."
        Friend Const c_ActualizarFechaModificada As Boolean = True
        Friend Const c_NoActualizarFechaModificada As Boolean = False
    End Class

    Friend NotInheritable Class Funciones
        ''' <summary>
        ''' This is the same semicolon as cyyPuntoComa.
        ''' </summary>
        Friend Const TxaConfAjustes As String = ";"
        Friend Const TxaEmpresa As String = "TXA"
    End Class

    Friend NotInheritable Class gestor_Ayuda
        Friend Const _CODIGO_BONOS_ArteSano As String = "Bonos"
        Friend Const _RUTA_DEFINICION_AYUDA As String = "\Ayuda\Bonos.chm"
    End Class

    Friend NotInheritable Class cAjustes
        ''' <summary>
        ''' This follows Secuencias.Alta, so changing the voucher type's text changes it too.
        ''' </summary>
        Friend Const LITERAL_COMO_BONO As String = Secuencias.Alta
        Friend Const BONO_STR As String = "Bono"
        ''' <summary>
        ''' Inside cAjustes, an unqualified VALOR_CERO names this field, not the module's; both are
        ''' 0.
        ''' </summary>
        Friend Const VALOR_CERO As Double = 0
    End Class

    Friend NotInheritable Class EmptyValue
        ''' <summary>
        ''' Both fields are Nothing, so they are tested with Is, not with =.
        ''' </summary>
        Friend Shared ReadOnly objetoVacio As Object = Nothing
        Friend Shared ReadOnly Value As Object = Nothing
    End Class

    Friend NotInheritable Class Comunes
        Friend Const DD_TBEnviar As String = "TBEnviar"
        Friend Const DD_TBEnviarValorDefecto As Integer = 0
        Friend Const sqlDatosDefecto_campoValor As String = "Valor"
        ''' <summary>
        ''' The key is put between quotes, so sqlDatosDefecto("TBEnviar") gives SELECT Valor FROM
        ''' Configuracion WHERE Clave='TBEnviar', and its single column is named by
        ''' sqlDatosDefecto_campoValor.
        ''' </summary>
        Friend Shared Function sqlDatosDefecto(clave As String) As String
            Return "SELECT Valor FROM Configuracion WHERE Clave='" & clave & "'"
        End Function
    End Class

    Friend NotInheritable Class Configuration
        ''' <summary>
        ''' This differs from gc_sEmpresa only in case, so whether the two match depends on how the
        ''' text is compared.
        ''' </summary>
        Friend Const Empresa As String = "EMPRESA"
    End Class
End Module

Namespace Parametros.Parametros
    Friend NotInheritable Class Parametros
        Friend Const valor_defecto As String = ""
    End Class
End Namespace

' The columns of the payment methods' tiles (frm_VenderBono.LoadPaymentMethods), as Formas_Pago names them.
Friend Module ColumnasFormaPago
    ''' <summary>
    ''' cCambio and cTipoCobro both read the Tipo column.
    ''' </summary>
    Friend Const cCambio As String = "Tipo"
    Friend Const cImagenFormaPago As String = "Imagen"
    Friend Const cTipoCobro As String = "Tipo"
    ''' <summary>
    ''' This names the same column as gc_sCodigoFPago.
    ''' </summary>
    Friend Const cIdFormaPago As String = "Codigo"
End Module
