' Nombres de textos y consultas cuyos valores no están en este repositorio (se ocultaron al publicarlo).
' Cada miembro devuelve el valor vacío de su tipo.
Friend Module ValoresOcultos
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda1 As String = String.Empty
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda2 As String = String.Empty
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda3 As String = String.Empty
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda4 As String = String.Empty
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda5 As String = String.Empty
    Friend ReadOnly CONSULTA_ultimomes_Agenda As String = String.Empty
    Friend ReadOnly CONSULTA_seleccionHistoricoUsu As String = String.Empty
    Friend ReadOnly CONSULTA_nombreEmpresaCabecera As String = String.Empty
    Friend ReadOnly CONSULTA_borrartablaHisAgenda As String = String.Empty
    Friend ReadOnly CONSULTA_LISTADO_AGENDA As String = String.Empty
    Friend ReadOnly CONSULTA_INSERCCION_ICONO_AÑO As String = String.Empty
    Friend ReadOnly CONSULTA_AGENDAS_diario As String = String.Empty
    Friend ReadOnly SEPARADOR As String = String.Empty
    Friend ReadOnly QUOTE As String = String.Empty
    Friend ReadOnly COMA As String = String.Empty
    Friend ReadOnly SQL_UNO As String = String.Empty
    Friend ReadOnly ENE As String = String.Empty
    Friend ReadOnly CAMPO_ENERO As String = String.Empty
    Friend ReadOnly CAMPO_LINEA_FACTURA_ID As String = String.Empty
    Friend ReadOnly FEC_INICIO As String = String.Empty
    Friend ReadOnly USUVIS_idAgenda As String = String.Empty
    Friend ReadOnly AGENDA_devuelveNumDiasMes As String = String.Empty
    Friend ReadOnly FORMATO_NUMERO_DECIMALES As String = String.Empty
    Friend ReadOnly CAD_CONSULTA_OpciCOn_Agenda As String = String.Empty
    Friend ReadOnly gIdLinea As String = String.Empty
    Friend ReadOnly WR_LISTADO_DIA As String = String.Empty
    Friend ReadOnly _TbFirma As String = String.Empty
    Friend ReadOnly CmpFirmaEmpresa1 As String = String.Empty
    Friend ReadOnly CmpFirmaEmpresa2 As String = String.Empty
    Friend ReadOnly _Todas As String = String.Empty
    Friend ReadOnly _Ninguna As String = String.Empty
    Friend ReadOnly [DEFAULT] As String = String.Empty
    Friend ReadOnly FIN As String = String.Empty
    Friend ReadOnly CadenaSQL As String = String.Empty
    Friend ReadOnly TiposDiferentes As String = String.Empty
    Friend ReadOnly Tottal_ As String = String.Empty
    Friend ReadOnly Etiqueta As String = String.Empty
    Friend ReadOnly DescripcionTipo As String = String.Empty
    Friend ReadOnly EtiquetaSerie As String = String.Empty
    Friend ReadOnly Año As String = String.Empty
    Friend ReadOnly modNombreFormularios As String = String.Empty
    Friend ReadOnly REDIM_FUENTES As Boolean
    Friend ReadOnly tipoBDD As AccesoBD.tipoAccesoBDD
    Friend Function traducir(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Module

Friend NotInheritable Class DatosIniciales
    Friend Shared ReadOnly campoFecha As String = String.Empty
    Friend Shared ReadOnly campoLeyenda As String = String.Empty
    Friend Shared ReadOnly campoNumerico As String = String.Empty
    Friend Shared ReadOnly cierreTitulo As String = String.Empty
    Friend Shared ReadOnly espacio As String = String.Empty
    Friend Shared ReadOnly formatoSeparadorDParaFechas As String = String.Empty
    Friend Shared ReadOnly inicioCaracter As String = String.Empty
    Friend Shared ReadOnly nombreCampoImportes As String = String.Empty
    Friend Shared ReadOnly primerDía As Integer
    Friend Shared ReadOnly santa As String = String.Empty
    Friend Shared ReadOnly separadorTitulo As String = String.Empty
    Friend Shared ReadOnly sinAnio As Integer
    Friend Shared ReadOnly sinFiltro As String = String.Empty
    Friend Shared ReadOnly sinMes As Integer
    Friend Shared ReadOnly sinValor As Integer
End Class
Friend NotInheritable Class RecursosTexto
    Friend Shared ReadOnly Barra As String = String.Empty
    Friend Shared ReadOnly CampoImporte As String = String.Empty
    Friend Shared ReadOnly CampoNombreCaja As String = String.Empty
    Friend Shared ReadOnly CampoSfCajaId As String = String.Empty
    Friend Shared ReadOnly FinConexionMDB As String = String.Empty
    Friend Shared ReadOnly NombreBDMDB As String = String.Empty
    Friend Shared ReadOnly ProveedorMDB As String = String.Empty
    Friend Shared ReadOnly campoagrupador As String = String.Empty
    Friend Shared ReadOnly cierraparentesis As String = String.Empty
    Friend Shared ReadOnly coma As String = String.Empty
    Friend Shared ReadOnly comillasimple As String = String.Empty
    Friend Shared ReadOnly tantoporciento As String = String.Empty
End Class
Friend NotInheritable Class LenguajeVentas
    Friend Shared ReadOnly FormatoSimpleNumericoDía As String = String.Empty
End Class
Friend NotInheritable Class cGvars
    Friend NotInheritable Class ConsultaConfCB
        Friend Shared ReadOnly UNIDAD_CONFIGURACION As String = String.Empty
        Friend Shared ReadOnly select_empleado_file As String = String.Empty
    End Class
    Friend NotInheritable Class Cte_GestionGarbelia
        Friend Shared ReadOnly Campo_valor2 As String = String.Empty
        Friend Shared ReadOnly Descripcion As String = String.Empty
        Friend Shared ReadOnly select_Datos_Migracion As String = String.Empty
    End Class
    Friend Shared ReadOnly PathImages As String = String.Empty
    Friend NotInheritable Class TorretraCamposConexion
        Friend Shared ReadOnly Empresa As String = String.Empty
    End Class
    Friend NotInheritable Class TorretraMigraPresentacion
        Friend Shared ReadOnly ultimos_1a As String = String.Empty
        Friend Shared ReadOnly ultimos_2a As String = String.Empty
    End Class
    Friend Shared ReadOnly espacio As String = String.Empty
End Class
Friend NotInheritable Class ConsultaModificacion
    Friend Shared ReadOnly Empleado_Apellido As String = String.Empty
    Friend Shared ReadOnly Empleado_ID As String = String.Empty
    Friend Shared ReadOnly Empleado_Nombre As String = String.Empty
    Friend Shared ReadOnly Empleados_Color As String = String.Empty
    Friend Shared ReadOnly Empleados_Password As String = String.Empty
    Friend Shared ReadOnly ImagenFile As String = String.Empty
    Friend Shared ReadOnly select_empleados As String = String.Empty
End Class
Friend NotInheritable Class RecursosCaja
    Friend Shared ReadOnly CajaNombres As String = String.Empty
    Friend Shared ReadOnly ImporteCaja As String = String.Empty
    Friend Shared ReadOnly sfCajaId As String = String.Empty
    Friend Shared ReadOnly sqlEstadoClidni_DelTodo As String = String.Empty
    Friend Shared ReadOnly sqlEstadoVentasInsert As String = String.Empty
End Class
Friend NotInheritable Class Consulta
    Friend NotInheritable Class Condicion
        Friend Shared ReadOnly ConFecha As String = String.Empty
        Friend Shared ReadOnly ConFechaFactura As String = String.Empty
        Friend Shared ReadOnly ConFechaListaCaja As String = String.Empty
    End Class
    Friend NotInheritable Class Insert
        Friend Shared ReadOnly LogOperacion_Cod As String = String.Empty
        Friend Shared ReadOnly TrancarTablaTotalesXMes As String = String.Empty
        Friend Shared ReadOnly inicioMovArticulos As String = String.Empty
    End Class
    Friend NotInheritable Class Order
        Friend Shared ReadOnly SoloSalidasListaCajaOrdenTipo As String = String.Empty
        Friend Shared ReadOnly SoloSalidasListaCajaOrdenTipoDevol As String = String.Empty
        Friend Shared ReadOnly SoloSalidasOrdenTipo As String = String.Empty
    End Class
    Friend NotInheritable Class [Select]
        Friend Shared ReadOnly FactuTotaVentas2Form As String = String.Empty
        Friend Shared ReadOnly VentasMesXTipo As String = String.Empty
        Friend Shared ReadOnly VentasMesXTipoListaCaja As String = String.Empty
    End Class
    Friend NotInheritable Class Vacio
        Friend Shared ReadOnly TotalesXtipoMes As String = String.Empty
    End Class
End Class
Friend NotInheritable Class ConstantesBasesDeDatos
    Friend NotInheritable Class TablaResumenDiarioEmpleado
        Friend Shared ReadOnly Columna_Fecha As String = String.Empty
    End Class
    Friend NotInheritable Class TablaTiendas
        Friend Shared ReadOnly Columna_Cif As String = String.Empty
        Friend Shared ReadOnly Columna_Empresa As String = String.Empty
    End Class
End Class
Friend NotInheritable Class Tipos
    Friend Shared ReadOnly Complementos As String = String.Empty
    Friend Shared ReadOnly Confeccion As String = String.Empty
    Friend Shared ReadOnly ImpresionGraficoxTipoVentaMensual As String = String.Empty
    Friend Shared ReadOnly Patron As String = String.Empty
    Friend Shared ReadOnly Senal As String = String.Empty
End Class
Friend NotInheritable Class RecursosGraficos
    Friend Shared ReadOnly GraficoCaja_Ventas As String = String.Empty
    Friend Shared ReadOnly GraficoCaja_Ventas_Agrupadoras As String = String.Empty
    Friend Shared ReadOnly sqlVentasLinea_DelTodo As String = String.Empty
    Friend Shared ReadOnly sqlVentasLinea_Insert As String = String.Empty
End Class
Friend NotInheritable Class Tienda
    Friend Shared ReadOnly Complementos As String = String.Empty
    Friend Shared ReadOnly Confeccion As String = String.Empty
    Friend Shared ReadOnly MobiliarioOficina As String = String.Empty
End Class
Friend NotInheritable Class SQL
    Friend Shared ReadOnly consultarMaxFechas As String = String.Empty
    Friend Shared ReadOnly grafico_datosEmpresa As String = String.Empty
    Friend Shared ReadOnly tipo_Grafico_CVMES As String = String.Empty
    Friend Shared ReadOnly tipo_grafico As String = String.Empty
End Class
Friend NotInheritable Class TConfGeneralEst
    Friend Shared ReadOnly NuevasVisitas As String = String.Empty
    Friend Shared ReadOnly UsarFechasAlternativasVentas As String = String.Empty
End Class
Friend NotInheritable Class Graficos_FC
    Friend NotInheritable Class Reporte
        Friend Shared ReadOnly XTipoVenta As String = String.Empty
        Friend Shared ReadOnly XTipoVentaBis As String = String.Empty
    End Class
End Class
Friend NotInheritable Class cGlobal
    Friend Shared ReadOnly frmDefault_fontName As String = String.Empty
End Class
Friend NotInheritable Class modIdioma
    Friend Shared ReadOnly ESP As String = String.Empty
End Class
Friend NotInheritable Class TipoTienda
    Friend Shared ReadOnly Confeccion As String = String.Empty
End Class
Friend NotInheritable Class Report
    Friend Shared ReadOnly AcumuladoVentas As String = String.Empty
End Class

Friend NotInheritable Class Traduccion(Of T)

    Friend Shared ReadOnly BD_1 As String = String.Empty
    Friend Shared ReadOnly BD_2 As String = String.Empty
    Friend Shared ReadOnly BD_3 As String = String.Empty
    Friend Shared ReadOnly BD_4 As String = String.Empty
    Friend Shared ReadOnly BD_6 As String = String.Empty
    Friend Shared ReadOnly BD_7 As String = String.Empty
    Friend Shared ReadOnly BD_8 As String = String.Empty
    Friend Shared ReadOnly BD_9 As String = String.Empty
    Friend Shared ReadOnly BD_10 As String = String.Empty
    Friend Shared ReadOnly BD_11 As String = String.Empty
    Friend Shared ReadOnly BD_13 As String = String.Empty
    Friend Shared ReadOnly BD_14 As String = String.Empty
    Friend Shared ReadOnly BD_15 As String = String.Empty
    Friend Shared ReadOnly campoBD_22 As String = String.Empty
    Friend Shared ReadOnly campoBD_23 As String = String.Empty
    Friend Shared ReadOnly campoBD_25 As String = String.Empty
    Friend Shared ReadOnly campoBD_26 As String = String.Empty
    Friend Shared ReadOnly campoBD_27 As String = String.Empty
End Class

Friend NotInheritable Class GraficosR
End Class

Friend NotInheritable Class AccesoBD
    Friend Enum tipoAccesoBDD
        Windows
    End Enum
End Class

Namespace Global.Reporting
    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function [Get](ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function SeleccionaTextoCarpeta(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function DevuelveconD(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function Text(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class NumberTable
        Friend Shared Function GetInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetNumber(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function [Get](ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetInteger(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetSingle(ByVal id As Integer) As Single
            Return 0
        End Function
        Friend Shared Function GetDouble(ByVal id As Integer) As Double
            Return 0
        End Function
        Friend Shared Function Value(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetValue(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly GraficoMasVentas As String = String.Empty
        Friend ReadOnly GraficoVentasXAnyo As String = String.Empty
    End Module

    Friend NotInheritable Class Recursos
        Friend Shared ReadOnly AccesoBD_Windows_1 As String = String.Empty
        Friend Shared ReadOnly AccesoBD_Windows_2 As String = String.Empty
        Friend Shared ReadOnly cTfdocumentos As String = String.Empty
        Friend Shared ReadOnly carpetaPlantillas As String = String.Empty
        Friend Shared ReadOnly plantillaVentasEmpleados As String = String.Empty
        Friend Shared ReadOnly sqlActualizaCabecera As String = String.Empty
        Friend Shared ReadOnly sqlActualizaDesde As String = String.Empty
        Friend Shared ReadOnly sqlActualizaFin As String = String.Empty
        Friend Shared ReadOnly sqlActualizaHasta As String = String.Empty
        Friend Shared ReadOnly sqlActualizaTitulo As String = String.Empty
        Friend Shared ReadOnly sqlActualizaTituloFin As String = String.Empty
        Friend Shared ReadOnly sqlAño As String = String.Empty
        Friend Shared ReadOnly sqlAñoCantidades As String = String.Empty
        Friend Shared ReadOnly sqlAñoDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlAñoLista As String = String.Empty
        Friend Shared ReadOnly sqlAñoPedidos As String = String.Empty
        Friend Shared ReadOnly sqlEmpleadoPedidos As String = String.Empty
        Friend Shared ReadOnly sqlExtorno As String = String.Empty
        Friend Shared ReadOnly sqlExtornoAno As String = String.Empty
        Friend Shared ReadOnly sqlExtornoAnoDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlExtornoAnoLista As String = String.Empty
        Friend Shared ReadOnly sqlExtornoAnoPedidos As String = String.Empty
        Friend Shared ReadOnly sqlExtornoDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlExtornoLista As String = String.Empty
        Friend Shared ReadOnly sqlExtornoPedidos As String = String.Empty
        Friend Shared ReadOnly sqlParentesisCierre As String = String.Empty
        Friend Shared ReadOnly sqlParentesisCierreDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlParentesisCierreLista As String = String.Empty
        Friend Shared ReadOnly sqlParentesisCierrePedidos As String = String.Empty
        Friend Shared ReadOnly sqlPedidos As String = String.Empty
        Friend Shared ReadOnly sqlPedidosCantidades As String = String.Empty
        Friend Shared ReadOnly sqlPedidosDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlPedidosLista As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionDías As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionDíasDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionDíasLista As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionDíasPedidos As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionMeses As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionMesesCantidades As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionMesesDevoluciones As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionMesesLista As String = String.Empty
        Friend Shared ReadOnly sqlSeleccionMesesPedidos As String = String.Empty
        Friend Shared ReadOnly sqlTablaAsTemporalLEEResultados As String = String.Empty
        Friend Shared ReadOnly sqlTablaAsTemporal_Vol As String = String.Empty
        Friend Shared ReadOnly sqlTotalDevolucionesDía As String = String.Empty
        Friend Shared ReadOnly sqlTotalPedidosDía As String = String.Empty
        Friend Shared ReadOnly sqlTotalVentasDevolucionesCantidadesDía As String = String.Empty
        Friend Shared ReadOnly sqlTotalVentasDía As String = String.Empty
        Friend Shared ReadOnly sqlTotalVentasListaDía As String = String.Empty
    End Class
End Namespace
